Namespace FenvaVex
'' 类别:合集或者图片
Public Enum CESEnum_PicOrLink
    ''图片
    '' 对应传入的参数是: "图片上传", "图片下载", "图片重传"
    EPic = 1

    ''合集
    '' 对应传入的参数是: "合集上传", "合集下载", "合集重传"
    ELink = 2

    ''多页tif
    '' 多页tif上传
    '' 对应传入的参数是: "MultiLinkUpload"，"MultiLinkDownload"，"MultiLinkReLoad"
    EMultiLink = 3
End Enum
End Namespace
