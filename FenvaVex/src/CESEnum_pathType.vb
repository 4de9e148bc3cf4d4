Namespace FenvaVex
''' <summary>
''' 路径类型
''' </summary>
''' <remarks></remarks>
Public Enum CESEnum_pathType
    ''' <summary>
    ''' 临时文件夹——ES临时路径
    ''' </summary>
    ''' <remarks></remarks>
    SaveTmp2Local = 1

    ''' <summary>
    ''' 导出报表的时候,保存路径
    ''' </summary>
    ''' <remarks></remarks>
    SaveRep2Local = 2

    ''' <summary>
    ''' 导出表单设计的时候，保存路径
    ''' </summary>
    ''' <remarks></remarks>
    ExportForm = 3

    ''' <summary>
    ''' 导出数据的时候，保存路径
    ''' </summary>
    ''' <remarks></remarks>
    ExportData = 4

    ''' <summary>
    ''' 导入数据的时候,导入数据的路径
    ''' </summary>
    ''' <remarks></remarks>
    ImportData = 5

    ''' <summary>
    ''' ES标准版之间 表单模版的存储路径 (2012-6)
    ''' </summary>
    ExportTmpPath = 6

    ''' <summary>
    ''' ES标准版之间 表单模版 导入路径(2012-6)
    ''' </summary>
    ImportTmpPath = 7
    ''' <summary>
    ''' WORD模板导出路径
    ''' </summary>
    ExportTmpWordPath = 8
    ''' <summary>
    ''' 生成WORD文档路径
    ''' </summary>
    ''' <remarks></remarks>
    CreateWordPath = 9
    ''' <summary>
    ''' Path for batch Excel import. Values 1 to 10 are all explicit, so an unset value of 0 matches
    ''' no path type.
    ''' </summary>
    BatchImportExcelPath = 10
End Enum
End Namespace
