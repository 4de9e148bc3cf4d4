Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  用于查找本地化的字符串等的强类型资源类
    '''</summary>
    Partial Friend Class res
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件已创建
        '''</summary>
        Friend Shared ReadOnly Property R41701() As String
            Get
                Return ResourceManager.GetString("R41701", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件打开
        '''</summary>
        Friend Shared ReadOnly Property R41702() As String
            Get
                Return ResourceManager.GetString("R41702", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件写入
        '''</summary>
        Friend Shared ReadOnly Property R41703() As String
            Get
                Return ResourceManager.GetString("R41703", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件读取
        '''</summary>
        Friend Shared ReadOnly Property R41704() As String
            Get
                Return ResourceManager.GetString("R41704", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件描述符获取
        '''</summary>
        Friend Shared ReadOnly Property R41705() As String
            Get
                Return ResourceManager.GetString("R41705", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件关闭
        '''</summary>
        Friend Shared ReadOnly Property R41706() As String
            Get
                Return ResourceManager.GetString("R41706", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件删除
        '''</summary>
        Friend Shared ReadOnly Property R41707() As String
            Get
                Return ResourceManager.GetString("R41707", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件移动
        '''</summary>
        Friend Shared ReadOnly Property R41708() As String
            Get
                Return ResourceManager.GetString("R41708", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件校验
        '''</summary>
        Friend Shared ReadOnly Property R41709() As String
            Get
                Return ResourceManager.GetString("R41709", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件解密
        '''</summary>
        Friend Shared ReadOnly Property R41710() As String
            Get
                Return ResourceManager.GetString("R41710", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件头信息保存
        '''</summary>
        Friend Shared ReadOnly Property R41711() As String
            Get
                Return ResourceManager.GetString("R41711", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件头信息获取
        '''</summary>
        Friend Shared ReadOnly Property R41712() As String
            Get
                Return ResourceManager.GetString("R41712", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 分块密钥算法
        '''</summary>
        Friend Shared ReadOnly Property R41713() As String
            Get
                Return ResourceManager.GetString("R41713", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 分块密钥获取
        '''</summary>
        Friend Shared ReadOnly Property R41714() As String
            Get
                Return ResourceManager.GetString("R41714", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 快速头信息获取
        '''</summary>
        Friend Shared ReadOnly Property R41715() As String
            Get
                Return ResourceManager.GetString("R41715", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 数字签名
        '''</summary>
        Friend Shared ReadOnly Property R41716() As String
            Get
                Return ResourceManager.GetString("R41716", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录
        '''</summary>
        Friend Shared ReadOnly Property R42() As String
            Get
                Return ResourceManager.GetString("R42", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录已创建
        '''</summary>
        Friend Shared ReadOnly Property R42000() As String
            Get
                Return ResourceManager.GetString("R42000", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录已删除
        '''</summary>
        Friend Shared ReadOnly Property R42001() As String
            Get
                Return ResourceManager.GetString("R42001", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录已重命名
        '''</summary>
        Friend Shared ReadOnly Property R42002() As String
            Get
                Return ResourceManager.GetString("R42002", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录已上传
        '''</summary>
        Friend Shared ReadOnly Property R42003() As String
            Get
                Return ResourceManager.GetString("R42003", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录已下载
        '''</summary>
        Friend Shared ReadOnly Property R42004() As String
            Get
                Return ResourceManager.GetString("R42004", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录已复制
        '''</summary>
        Friend Shared ReadOnly Property R42005() As String
            Get
                Return ResourceManager.GetString("R42005", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录已移动
        '''</summary>
        Friend Shared ReadOnly Property R42006() As String
            Get
                Return ResourceManager.GetString("R42006", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录已获取
        '''</summary>
        Friend Shared ReadOnly Property R42007() As String
            Get
                Return ResourceManager.GetString("R42007", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录文件大小已获取
        '''</summary>
        Friend Shared ReadOnly Property R42008() As String
            Get
                Return ResourceManager.GetString("R42008", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 删除的文件或目录不存在
        '''</summary>
        Friend Shared ReadOnly Property R42021() As String
            Get
                Return ResourceManager.GetString("R42021", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录名称被禁止
        '''</summary>
        Friend Shared ReadOnly Property R42022() As String
            Get
                Return ResourceManager.GetString("R42022", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录名称包含非法字符
        '''</summary>
        Friend Shared ReadOnly Property R42023() As String
            Get
                Return ResourceManager.GetString("R42023", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件或目录重命名失败
        '''</summary>
        Friend Shared ReadOnly Property R42024() As String
            Get
                Return ResourceManager.GetString("R42024", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件或目录信息获取失败
        '''</summary>
        Friend Shared ReadOnly Property R42025() As String
            Get
                Return ResourceManager.GetString("R42025", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 操作请求无效
        '''</summary>
        Friend Shared ReadOnly Property R42026() As String
            Get
                Return ResourceManager.GetString("R42026", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 操作请求部分失败
        '''</summary>
        Friend Shared ReadOnly Property R42027() As String
            Get
                Return ResourceManager.GetString("R42027", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录文件列表已获得
        '''</summary>
        Friend Shared ReadOnly Property R42028() As String
            Get
                Return ResourceManager.GetString("R42028", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录创建失败
        '''</summary>
        Friend Shared ReadOnly Property R42029() As String
            Get
                Return ResourceManager.GetString("R42029", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录上传失败
        '''</summary>
        Friend Shared ReadOnly Property R42030() As String
            Get
                Return ResourceManager.GetString("R42030", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录创建请求成功
        '''</summary>
        Friend Shared ReadOnly Property R42031() As String
            Get
                Return ResourceManager.GetString("R42031", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录删除失败
        '''</summary>
        Friend Shared ReadOnly Property R42032() As String
            Get
                Return ResourceManager.GetString("R42032", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件或目录不存在
        '''</summary>
        Friend Shared ReadOnly Property R42033() As String
            Get
                Return ResourceManager.GetString("R42033", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 有同名文件或目录
        '''</summary>
        Friend Shared ReadOnly Property R42034() As String
            Get
                Return ResourceManager.GetString("R42034", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录不存在
        '''</summary>
        Friend Shared ReadOnly Property R42035() As String
            Get
                Return ResourceManager.GetString("R42035", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 快速码操作
        '''</summary>
        Friend Shared ReadOnly Property R42900() As String
            Get
                Return ResourceManager.GetString("R42900", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 快速码使用
        '''</summary>
        Friend Shared ReadOnly Property R42901() As String
            Get
                Return ResourceManager.GetString("R42901", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 快速码获取
        '''</summary>
        Friend Shared ReadOnly Property R42902() As String
            Get
                Return ResourceManager.GetString("R42902", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 正在读文件快速码头
        '''</summary>
        Friend Shared ReadOnly Property R42903() As String
            Get
                Return ResourceManager.GetString("R42903", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 快速码添加
        '''</summary>
        Friend Shared ReadOnly Property R42904() As String
            Get
                Return ResourceManager.GetString("R42904", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 快速码删除
        '''</summary>
        Friend Shared ReadOnly Property R42905() As String
            Get
                Return ResourceManager.GetString("R42905", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 快速码替换
        '''</summary>
        Friend Shared ReadOnly Property R42906() As String
            Get
                Return ResourceManager.GetString("R42906", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 快速码解析
        '''</summary>
        Friend Shared ReadOnly Property R42907() As String
            Get
                Return ResourceManager.GetString("R42907", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 快速码更新
        '''</summary>
        Friend Shared ReadOnly Property R42908() As String
            Get
                Return ResourceManager.GetString("R42908", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 快速码已存在
        '''</summary>
        Friend Shared ReadOnly Property R42909() As String
            Get
                Return ResourceManager.GetString("R42909", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 快速码不存在
        '''</summary>
        Friend Shared ReadOnly Property R42910() As String
            Get
                Return ResourceManager.GetString("R42910", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 同名快速码已存在
        '''</summary>
        Friend Shared ReadOnly Property R42911() As String
            Get
                Return ResourceManager.GetString("R42911", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 没有正在使用快速码
        '''</summary>
        Friend Shared ReadOnly Property R42912() As String
            Get
                Return ResourceManager.GetString("R42912", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 没有正在使用途径
        '''</summary>
        Friend Shared ReadOnly Property R42913() As String
            Get
                Return ResourceManager.GetString("R42913", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 正在读文件途径头
        '''</summary>
        Friend Shared ReadOnly Property R42914() As String
            Get
                Return ResourceManager.GetString("R42914", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 日志
        '''</summary>
        Friend Shared ReadOnly Property R43() As String
            Get
                Return ResourceManager.GetString("R43", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 传输任务开始日志
        '''</summary>
        Friend Shared ReadOnly Property R43300() As String
            Get
                Return ResourceManager.GetString("R43300", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 传输任务完成日志
        '''</summary>
        Friend Shared ReadOnly Property R43301() As String
            Get
                Return ResourceManager.GetString("R43301", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 传输任务不完整完成日志
        '''</summary>
        Friend Shared ReadOnly Property R43302() As String
            Get
                Return ResourceManager.GetString("R43302", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 监控任务开始日志
        '''</summary>
        Friend Shared ReadOnly Property R43303() As String
            Get
                Return ResourceManager.GetString("R43303", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 监控任务完成日志
        '''</summary>
        Friend Shared ReadOnly Property R43304() As String
            Get
                Return ResourceManager.GetString("R43304", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 监控任务不完整完成日志
        '''</summary>
        Friend Shared ReadOnly Property R43305() As String
            Get
                Return ResourceManager.GetString("R43305", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 分包任务开始日志
        '''</summary>
        Friend Shared ReadOnly Property R43306() As String
            Get
                Return ResourceManager.GetString("R43306", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 分包任务完成日志
        '''</summary>
        Friend Shared ReadOnly Property R43307() As String
            Get
                Return ResourceManager.GetString("R43307", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 分包任务不完整完成日志
        '''</summary>
        Friend Shared ReadOnly Property R43308() As String
            Get
                Return ResourceManager.GetString("R43308", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件发生变化
        '''</summary>
        Friend Shared ReadOnly Property R43309() As String
            Get
                Return ResourceManager.GetString("R43309", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件开始下载
        '''</summary>
        Friend Shared ReadOnly Property R43310() As String
            Get
                Return ResourceManager.GetString("R43310", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件下载完成
        '''</summary>
        Friend Shared ReadOnly Property R43311() As String
            Get
                Return ResourceManager.GetString("R43311", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件开始上传
        '''</summary>
        Friend Shared ReadOnly Property R43312() As String
            Get
                Return ResourceManager.GetString("R43312", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件上传完成
        '''</summary>
        Friend Shared ReadOnly Property R43313() As String
            Get
                Return ResourceManager.GetString("R43313", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件分包完成
        '''</summary>
        Friend Shared ReadOnly Property R43314() As String
            Get
                Return ResourceManager.GetString("R43314", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 监控文件out的文件时发生错误
        '''</summary>
        Friend Shared ReadOnly Property R43315() As String
            Get
                Return ResourceManager.GetString("R43315", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件开始同步
        '''</summary>
        Friend Shared ReadOnly Property R43316() As String
            Get
                Return ResourceManager.GetString("R43316", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 同步文件删除进行中
        '''</summary>
        Friend Shared ReadOnly Property R43317() As String
            Get
                Return ResourceManager.GetString("R43317", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 同步文件下载进行中
        '''</summary>
        Friend Shared ReadOnly Property R43318() As String
            Get
                Return ResourceManager.GetString("R43318", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 同步文件上传请求已发送
        '''</summary>
        Friend Shared ReadOnly Property R43319() As String
            Get
                Return ResourceManager.GetString("R43319", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 同步文件上传进行中
        '''</summary>
        Friend Shared ReadOnly Property R43320() As String
            Get
                Return ResourceManager.GetString("R43320", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 在线模式
        '''</summary>
        Friend Shared ReadOnly Property R44() As String
            Get
                Return ResourceManager.GetString("R44", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 关闭FPWS失败
        '''</summary>
        Friend Shared ReadOnly Property R44123() As String
            Get
                Return ResourceManager.GetString("R44123", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件分享已建立
        '''</summary>
        Friend Shared ReadOnly Property R44200() As String
            Get
                Return ResourceManager.GetString("R44200", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件分享列表已获得
        '''</summary>
        Friend Shared ReadOnly Property R44201() As String
            Get
                Return ResourceManager.GetString("R44201", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件分享已取消
        '''</summary>
        Friend Shared ReadOnly Property R44202() As String
            Get
                Return ResourceManager.GetString("R44202", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件分享用户上线
        '''</summary>
        Friend Shared ReadOnly Property R44203() As String
            Get
                Return ResourceManager.GetString("R44203", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件分享用户下线
        '''</summary>
        Friend Shared ReadOnly Property R44204() As String
            Get
                Return ResourceManager.GetString("R44204", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 收到文件分享
        '''</summary>
        Friend Shared ReadOnly Property R44205() As String
            Get
                Return ResourceManager.GetString("R44205", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件分享包已发起
        '''</summary>
        Friend Shared ReadOnly Property R44206() As String
            Get
                Return ResourceManager.GetString("R44206", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件分享包已取消
        '''</summary>
        Friend Shared ReadOnly Property R44207() As String
            Get
                Return ResourceManager.GetString("R44207", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件分享包已放入
        '''</summary>
        Friend Shared ReadOnly Property R44208() As String
            Get
                Return ResourceManager.GetString("R44208", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件分享包已移除
        '''</summary>
        Friend Shared ReadOnly Property R44209() As String
            Get
                Return ResourceManager.GetString("R44209", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件分享包已删除
        '''</summary>
        Friend Shared ReadOnly Property R44210() As String
            Get
                Return ResourceManager.GetString("R44210", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件分包已创建
        '''</summary>
        Friend Shared ReadOnly Property R44211() As String
            Get
                Return ResourceManager.GetString("R44211", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件分包已取消
        '''</summary>
        Friend Shared ReadOnly Property R44212() As String
            Get
                Return ResourceManager.GetString("R44212", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 收到文件调拨
        '''</summary>
        Friend Shared ReadOnly Property R44218() As String
            Get
                Return ResourceManager.GetString("R44218", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨签收
        '''</summary>
        Friend Shared ReadOnly Property R44219() As String
            Get
                Return ResourceManager.GetString("R44219", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨完成
        '''</summary>
        Friend Shared ReadOnly Property R44220() As String
            Get
                Return ResourceManager.GetString("R44220", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨取消
        '''</summary>
        Friend Shared ReadOnly Property R44221() As String
            Get
                Return ResourceManager.GetString("R44221", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨删除
        '''</summary>
        Friend Shared ReadOnly Property R44222() As String
            Get
                Return ResourceManager.GetString("R44222", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 调拨包已发起
        '''</summary>
        Friend Shared ReadOnly Property R44223() As String
            Get
                Return ResourceManager.GetString("R44223", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 调拨包已获得
        '''</summary>
        Friend Shared ReadOnly Property R44224() As String
            Get
                Return ResourceManager.GetString("R44224", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 调拨包已提交
        '''</summary>
        Friend Shared ReadOnly Property R44226() As String
            Get
                Return ResourceManager.GetString("R44226", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨代签收已取消
        '''</summary>
        Friend Shared ReadOnly Property R44227() As String
            Get
                Return ResourceManager.GetString("R44227", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨确认已发起
        '''</summary>
        Friend Shared ReadOnly Property R44228() As String
            Get
                Return ResourceManager.GetString("R44228", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨确认已删除
        '''</summary>
        Friend Shared ReadOnly Property R44229() As String
            Get
                Return ResourceManager.GetString("R44229", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨已获得
        '''</summary>
        Friend Shared ReadOnly Property R44230() As String
            Get
                Return ResourceManager.GetString("R44230", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 调拨文件版本已获得
        '''</summary>
        Friend Shared ReadOnly Property R44231() As String
            Get
                Return ResourceManager.GetString("R44231", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨已提交
        '''</summary>
        Friend Shared ReadOnly Property R44232() As String
            Get
                Return ResourceManager.GetString("R44232", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨已修改
        '''</summary>
        Friend Shared ReadOnly Property R44233() As String
            Get
                Return ResourceManager.GetString("R44233", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨包已放入
        '''</summary>
        Friend Shared ReadOnly Property R44235() As String
            Get
                Return ResourceManager.GetString("R44235", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨包已移除
        '''</summary>
        Friend Shared ReadOnly Property R44236() As String
            Get
                Return ResourceManager.GetString("R44236", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨包已获取
        '''</summary>
        Friend Shared ReadOnly Property R44237() As String
            Get
                Return ResourceManager.GetString("R44237", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨包已删除
        '''</summary>
        Friend Shared ReadOnly Property R44239() As String
            Get
                Return ResourceManager.GetString("R44239", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨分块已获取
        '''</summary>
        Friend Shared ReadOnly Property R44240() As String
            Get
                Return ResourceManager.GetString("R44240", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件调拨分块已上传
        '''</summary>
        Friend Shared ReadOnly Property R44241() As String
            Get
                Return ResourceManager.GetString("R44241", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 重复的调拨令牌
        '''</summary>
        Friend Shared ReadOnly Property R44242() As String
            Get
                Return ResourceManager.GetString("R44242", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 组织已修改
        '''</summary>
        Friend Shared ReadOnly Property R44400() As String
            Get
                Return ResourceManager.GetString("R44400", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户已修改
        '''</summary>
        Friend Shared ReadOnly Property R44401() As String
            Get
                Return ResourceManager.GetString("R44401", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户状态已修改
        '''</summary>
        Friend Shared ReadOnly Property R44402() As String
            Get
                Return ResourceManager.GetString("R44402", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 成员组织修改
        '''</summary>
        Friend Shared ReadOnly Property R44404() As String
            Get
                Return ResourceManager.GetString("R44404", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 成员组织状态修改
        '''</summary>
        Friend Shared ReadOnly Property R44405() As String
            Get
                Return ResourceManager.GetString("R44405", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 组织文档副本已获取
        '''</summary>
        Friend Shared ReadOnly Property R44406() As String
            Get
                Return ResourceManager.GetString("R44406", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户文档副本已获取
        '''</summary>
        Friend Shared ReadOnly Property R44407() As String
            Get
                Return ResourceManager.GetString("R44407", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件夹已创建
        '''</summary>
        Friend Shared ReadOnly Property R44408() As String
            Get
                Return ResourceManager.GetString("R44408", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件夹已修改
        '''</summary>
        Friend Shared ReadOnly Property R44409() As String
            Get
                Return ResourceManager.GetString("R44409", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件夹已删除
        '''</summary>
        Friend Shared ReadOnly Property R44410() As String
            Get
                Return ResourceManager.GetString("R44410", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件夹列表已获得
        '''</summary>
        Friend Shared ReadOnly Property R44411() As String
            Get
                Return ResourceManager.GetString("R44411", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文档已创建
        '''</summary>
        Friend Shared ReadOnly Property R44412() As String
            Get
                Return ResourceManager.GetString("R44412", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文档已修改
        '''</summary>
        Friend Shared ReadOnly Property R44413() As String
            Get
                Return ResourceManager.GetString("R44413", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文档已删除
        '''</summary>
        Friend Shared ReadOnly Property R44414() As String
            Get
                Return ResourceManager.GetString("R44414", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文档操作已获得
        '''</summary>
        Friend Shared ReadOnly Property R44415() As String
            Get
                Return ResourceManager.GetString("R44415", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文档分类列表获取
        '''</summary>
        Friend Shared ReadOnly Property R44416() As String
            Get
                Return ResourceManager.GetString("R44416", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文档列表获取
        '''</summary>
        Friend Shared ReadOnly Property R44417() As String
            Get
                Return ResourceManager.GetString("R44417", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 调拨包列表获取
        '''</summary>
        Friend Shared ReadOnly Property R44418() As String
            Get
                Return ResourceManager.GetString("R44418", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 调拨数据列表获取
        '''</summary>
        Friend Shared ReadOnly Property R44419() As String
            Get
                Return ResourceManager.GetString("R44419", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 调拨包签收列表获取
        '''</summary>
        Friend Shared ReadOnly Property R44420() As String
            Get
                Return ResourceManager.GetString("R44420", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 调拨数据签收列表获取
        '''</summary>
        Friend Shared ReadOnly Property R44421() As String
            Get
                Return ResourceManager.GetString("R44421", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 Person费用已计算
        '''</summary>
        Friend Shared ReadOnly Property R44422() As String
            Get
                Return ResourceManager.GetString("R44422", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 连接字符串获取
        '''</summary>
        Friend Shared ReadOnly Property R44423() As String
            Get
                Return ResourceManager.GetString("R44423", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 获取原始创建者信息
        '''</summary>
        Friend Shared ReadOnly Property R44424() As String
            Get
                Return ResourceManager.GetString("R44424", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 获取付费申请信息
        '''</summary>
        Friend Shared ReadOnly Property R44425() As String
            Get
                Return ResourceManager.GetString("R44425", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 软件注册
        '''</summary>
        Friend Shared ReadOnly Property R44426() As String
            Get
                Return ResourceManager.GetString("R44426", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 共享盘ID获取
        '''</summary>
        Friend Shared ReadOnly Property R44431() As String
            Get
                Return ResourceManager.GetString("R44431", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 调拨数据已下载
        '''</summary>
        Friend Shared ReadOnly Property R44433() As String
            Get
                Return ResourceManager.GetString("R44433", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作已创建
        '''</summary>
        Friend Shared ReadOnly Property R44434() As String
            Get
                Return ResourceManager.GetString("R44434", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作已修改
        '''</summary>
        Friend Shared ReadOnly Property R44435() As String
            Get
                Return ResourceManager.GetString("R44435", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作已删除
        '''</summary>
        Friend Shared ReadOnly Property R44436() As String
            Get
                Return ResourceManager.GetString("R44436", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作列表已获取
        '''</summary>
        Friend Shared ReadOnly Property R44437() As String
            Get
                Return ResourceManager.GetString("R44437", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作信息已获取
        '''</summary>
        Friend Shared ReadOnly Property R44438() As String
            Get
                Return ResourceManager.GetString("R44438", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作文档副本已获取
        '''</summary>
        Friend Shared ReadOnly Property R44439() As String
            Get
                Return ResourceManager.GetString("R44439", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作邀请已发起
        '''</summary>
        Friend Shared ReadOnly Property R44440() As String
            Get
                Return ResourceManager.GetString("R44440", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作邀请已删除
        '''</summary>
        Friend Shared ReadOnly Property R44441() As String
            Get
                Return ResourceManager.GetString("R44441", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作已通过
        '''</summary>
        Friend Shared ReadOnly Property R44443() As String
            Get
                Return ResourceManager.GetString("R44443", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 组织列表已获取
        '''</summary>
        Friend Shared ReadOnly Property R44444() As String
            Get
                Return ResourceManager.GetString("R44444", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户列表已获取
        '''</summary>
        Friend Shared ReadOnly Property R44445() As String
            Get
                Return ResourceManager.GetString("R44445", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 组织信息已获取
        '''</summary>
        Friend Shared ReadOnly Property R44446() As String
            Get
                Return ResourceManager.GetString("R44446", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户信息已获取
        '''</summary>
        Friend Shared ReadOnly Property R44447() As String
            Get
                Return ResourceManager.GetString("R44447", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 豆信息已获取
        '''</summary>
        Friend Shared ReadOnly Property R44448() As String
            Get
                Return ResourceManager.GetString("R44448", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 组织文档副本已释放
        '''</summary>
        Friend Shared ReadOnly Property R44450() As String
            Get
                Return ResourceManager.GetString("R44450", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户文档副本已释放
        '''</summary>
        Friend Shared ReadOnly Property R44451() As String
            Get
                Return ResourceManager.GetString("R44451", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 PerKeysPWD已获取
        '''</summary>
        Friend Shared ReadOnly Property R44452() As String
            Get
                Return ResourceManager.GetString("R44452", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 内容已修改
        '''</summary>
        Friend Shared ReadOnly Property R44454() As String
            Get
                Return ResourceManager.GetString("R44454", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户已登录
        '''</summary>
        Friend Shared ReadOnly Property R44455() As String
            Get
                Return ResourceManager.GetString("R44455", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户配置已获取
        '''</summary>
        Friend Shared ReadOnly Property R44456() As String
            Get
                Return ResourceManager.GetString("R44456", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 历史文件操作已获得
        '''</summary>
        Friend Shared ReadOnly Property R44458() As String
            Get
                Return ResourceManager.GetString("R44458", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户待办列表已获取
        '''</summary>
        Friend Shared ReadOnly Property R44459() As String
            Get
                Return ResourceManager.GetString("R44459", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户没有在线
        '''</summary>
        Friend Shared ReadOnly Property R44460() As String
            Get
                Return ResourceManager.GetString("R44460", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 头信息已修改
        '''</summary>
        Friend Shared ReadOnly Property R44461() As String
            Get
                Return ResourceManager.GetString("R44461", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 头信息未修改
        '''</summary>
        Friend Shared ReadOnly Property R44462() As String
            Get
                Return ResourceManager.GetString("R44462", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 内容未修改
        '''</summary>
        Friend Shared ReadOnly Property R44463() As String
            Get
                Return ResourceManager.GetString("R44463", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 创建者信息已获取
        '''</summary>
        Friend Shared ReadOnly Property R44464() As String
            Get
                Return ResourceManager.GetString("R44464", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 创建者发生变化
        '''</summary>
        Friend Shared ReadOnly Property R44465() As String
            Get
                Return ResourceManager.GetString("R44465", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 设置类型错误
        '''</summary>
        Friend Shared ReadOnly Property R44466() As String
            Get
                Return ResourceManager.GetString("R44466", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 头已修改
        '''</summary>
        Friend Shared ReadOnly Property R44467() As String
            Get
                Return ResourceManager.GetString("R44467", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文档已上锁
        '''</summary>
        Friend Shared ReadOnly Property R44468() As String
            Get
                Return ResourceManager.GetString("R44468", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文档没有上锁
        '''</summary>
        Friend Shared ReadOnly Property R44469() As String
            Get
                Return ResourceManager.GetString("R44469", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文档已解锁
        '''</summary>
        Friend Shared ReadOnly Property R44470() As String
            Get
                Return ResourceManager.GetString("R44470", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 分块控制类型错误
        '''</summary>
        Friend Shared ReadOnly Property R44471() As String
            Get
                Return ResourceManager.GetString("R44471", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 Person组织过期时间错误
        '''</summary>
        Friend Shared ReadOnly Property R44472() As String
            Get
                Return ResourceManager.GetString("R44472", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 Person组织用户计数已达上限
        '''</summary>
        Friend Shared ReadOnly Property R44473() As String
            Get
                Return ResourceManager.GetString("R44473", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件创建时间发生变化
        '''</summary>
        Friend Shared ReadOnly Property R44474() As String
            Get
                Return ResourceManager.GetString("R44474", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件最后修改时间发生变化
        '''</summary>
        Friend Shared ReadOnly Property R44475() As String
            Get
                Return ResourceManager.GetString("R44475", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件补片链已获得
        '''</summary>
        Friend Shared ReadOnly Property R44476() As String
            Get
                Return ResourceManager.GetString("R44476", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文档恢复
        '''</summary>
        Friend Shared ReadOnly Property R44478() As String
            Get
                Return ResourceManager.GetString("R44478", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文档已获取
        '''</summary>
        Friend Shared ReadOnly Property R44479() As String
            Get
                Return ResourceManager.GetString("R44479", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文档列表已获取
        '''</summary>
        Friend Shared ReadOnly Property R44480() As String
            Get
                Return ResourceManager.GetString("R44480", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文档状态错误
        '''</summary>
        Friend Shared ReadOnly Property R44481() As String
            Get
                Return ResourceManager.GetString("R44481", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件补片的基序列错误
        '''</summary>
        Friend Shared ReadOnly Property R44482() As String
            Get
                Return ResourceManager.GetString("R44482", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件系列标识错误
        '''</summary>
        Friend Shared ReadOnly Property R44483() As String
            Get
                Return ResourceManager.GetString("R44483", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件身份标识不一致
        '''</summary>
        Friend Shared ReadOnly Property R44484() As String
            Get
                Return ResourceManager.GetString("R44484", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 头字段类型错误
        '''</summary>
        Friend Shared ReadOnly Property R44485() As String
            Get
                Return ResourceManager.GetString("R44485", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户已登录
        '''</summary>
        Friend Shared ReadOnly Property R44601() As String
            Get
                Return ResourceManager.GetString("R44601", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户已注销
        '''</summary>
        Friend Shared ReadOnly Property R44602() As String
            Get
                Return ResourceManager.GetString("R44602", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 登录Token已过期
        '''</summary>
        Friend Shared ReadOnly Property R44603() As String
            Get
                Return ResourceManager.GetString("R44603", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户没有登录
        '''</summary>
        Friend Shared ReadOnly Property R44604() As String
            Get
                Return ResourceManager.GetString("R44604", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户状态不正确
        '''</summary>
        Friend Shared ReadOnly Property R44605() As String
            Get
                Return ResourceManager.GetString("R44605", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户密码计数已达上限
        '''</summary>
        Friend Shared ReadOnly Property R44606() As String
            Get
                Return ResourceManager.GetString("R44606", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 对等登录请求已发起
        '''</summary>
        Friend Shared ReadOnly Property R44607() As String
            Get
                Return ResourceManager.GetString("R44607", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 对等登录请求已取消
        '''</summary>
        Friend Shared ReadOnly Property R44608() As String
            Get
                Return ResourceManager.GetString("R44608", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 对等登录请求已拒绝
        '''</summary>
        Friend Shared ReadOnly Property R44609() As String
            Get
                Return ResourceManager.GetString("R44609", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 重复的登录令牌
        '''</summary>
        Friend Shared ReadOnly Property R44610() As String
            Get
                Return ResourceManager.GetString("R44610", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户上线不成功
        '''</summary>
        Friend Shared ReadOnly Property R44611() As String
            Get
                Return ResourceManager.GetString("R44611", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作组织信息已获取
        '''</summary>
        Friend Shared ReadOnly Property R44701() As String
            Get
                Return ResourceManager.GetString("R44701", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作组织已创建
        '''</summary>
        Friend Shared ReadOnly Property R44702() As String
            Get
                Return ResourceManager.GetString("R44702", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作组织已修改
        '''</summary>
        Friend Shared ReadOnly Property R44703() As String
            Get
                Return ResourceManager.GetString("R44703", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作组织已删除
        '''</summary>
        Friend Shared ReadOnly Property R44704() As String
            Get
                Return ResourceManager.GetString("R44704", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作任务已创建
        '''</summary>
        Friend Shared ReadOnly Property R44801() As String
            Get
                Return ResourceManager.GetString("R44801", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作消息已接收
        '''</summary>
        Friend Shared ReadOnly Property R44802() As String
            Get
                Return ResourceManager.GetString("R44802", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 差异更新通知
        '''</summary>
        Friend Shared ReadOnly Property R44803() As String
            Get
                Return ResourceManager.GetString("R44803", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 收到协作邀请
        '''</summary>
        Friend Shared ReadOnly Property R44900() As String
            Get
                Return ResourceManager.GetString("R44900", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作组织接受邀请请求
        '''</summary>
        Friend Shared ReadOnly Property R44902() As String
            Get
                Return ResourceManager.GetString("R44902", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作组织处理邀请请求并发
        '''</summary>
        Friend Shared ReadOnly Property R44903() As String
            Get
                Return ResourceManager.GetString("R44903", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作组织客户端已在线
        '''</summary>
        Friend Shared ReadOnly Property R44904() As String
            Get
                Return ResourceManager.GetString("R44904", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作组织访问路径已获得
        '''</summary>
        Friend Shared ReadOnly Property R44905() As String
            Get
                Return ResourceManager.GetString("R44905", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 更新服务ID已获取
        '''</summary>
        Friend Shared ReadOnly Property R44906() As String
            Get
                Return ResourceManager.GetString("R44906", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 更新模式已获取
        '''</summary>
        Friend Shared ReadOnly Property R44907() As String
            Get
                Return ResourceManager.GetString("R44907", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 更新状态已获取
        '''</summary>
        Friend Shared ReadOnly Property R44908() As String
            Get
                Return ResourceManager.GetString("R44908", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 更新任务已应答
        '''</summary>
        Friend Shared ReadOnly Property R44909() As String
            Get
                Return ResourceManager.GetString("R44909", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 更新任务已忽略
        '''</summary>
        Friend Shared ReadOnly Property R44910() As String
            Get
                Return ResourceManager.GetString("R44910", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 更新任务已完成
        '''</summary>
        Friend Shared ReadOnly Property R44911() As String
            Get
                Return ResourceManager.GetString("R44911", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 离线模式
        '''</summary>
        Friend Shared ReadOnly Property R45() As String
            Get
                Return ResourceManager.GetString("R45", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 数据库时间已获得
        '''</summary>
        Friend Shared ReadOnly Property R4501() As String
            Get
                Return ResourceManager.GetString("R4501", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 获取文件目录信息错误
        '''</summary>
        Friend Shared ReadOnly Property R4502() As String
            Get
                Return ResourceManager.GetString("R4502", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 获取操作请求失败
        '''</summary>
        Friend Shared ReadOnly Property R4506() As String
            Get
                Return ResourceManager.GetString("R4506", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件协议信息获取失败
        '''</summary>
        Friend Shared ReadOnly Property R4509() As String
            Get
                Return ResourceManager.GetString("R4509", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 获取文件协议信息错误
        '''</summary>
        Friend Shared ReadOnly Property R4510() As String
            Get
                Return ResourceManager.GetString("R4510", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 获取文件大小错误
        '''</summary>
        Friend Shared ReadOnly Property R4511() As String
            Get
                Return ResourceManager.GetString("R4511", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 获取分块校验值失败
        '''</summary>
        Friend Shared ReadOnly Property R4512() As String
            Get
                Return ResourceManager.GetString("R4512", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 获取分块校验值错误
        '''</summary>
        Friend Shared ReadOnly Property R4513() As String
            Get
                Return ResourceManager.GetString("R4513", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 快速码获取失败
        '''</summary>
        Friend Shared ReadOnly Property R4514() As String
            Get
                Return ResourceManager.GetString("R4514", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 读取文件时发生错误
        '''</summary>
        Friend Shared ReadOnly Property R4515() As String
            Get
                Return ResourceManager.GetString("R4515", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 创建快速码时发生错误
        '''</summary>
        Friend Shared ReadOnly Property R4516() As String
            Get
                Return ResourceManager.GetString("R4516", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 创建快速头时发生错误
        '''</summary>
        Friend Shared ReadOnly Property R4517() As String
            Get
                Return ResourceManager.GetString("R4517", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 完成登录后注销的请求
        '''</summary>
        Friend Shared ReadOnly Property R45201() As String
            Get
                Return ResourceManager.GetString("R45201", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 传输任务已取消
        '''</summary>
        Friend Shared ReadOnly Property R45301() As String
            Get
                Return ResourceManager.GetString("R45301", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 传输任务已删除
        '''</summary>
        Friend Shared ReadOnly Property R45302() As String
            Get
                Return ResourceManager.GetString("R45302", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 传输任务已发起
        '''</summary>
        Friend Shared ReadOnly Property R45303() As String
            Get
                Return ResourceManager.GetString("R45303", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 监控任务已删除
        '''</summary>
        Friend Shared ReadOnly Property R45304() As String
            Get
                Return ResourceManager.GetString("R45304", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 目录操作
        '''</summary>
        Friend Shared ReadOnly Property R45400() As String
            Get
                Return ResourceManager.GetString("R45400", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 本地文件操作
        '''</summary>
        Friend Shared ReadOnly Property R45402() As String
            Get
                Return ResourceManager.GetString("R45402", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件上传
        '''</summary>
        Friend Shared ReadOnly Property R45403() As String
            Get
                Return ResourceManager.GetString("R45403", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件下载
        '''</summary>
        Friend Shared ReadOnly Property R45404() As String
            Get
                Return ResourceManager.GetString("R45404", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 分块图像多媒体显示
        '''</summary>
        Friend Shared ReadOnly Property R45405() As String
            Get
                Return ResourceManager.GetString("R45405", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 正在播放的视频或音频分块不是完整分块
        '''</summary>
        Friend Shared ReadOnly Property R45406() As String
            Get
                Return ResourceManager.GetString("R45406", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文本源已修改
        '''</summary>
        Friend Shared ReadOnly Property R45407() As String
            Get
                Return ResourceManager.GetString("R45407", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文本源已保存
        '''</summary>
        Friend Shared ReadOnly Property R45408() As String
            Get
                Return ResourceManager.GetString("R45408", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文本源已另存为
        '''</summary>
        Friend Shared ReadOnly Property R45409() As String
            Get
                Return ResourceManager.GetString("R45409", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 访问本地文件或目录错误
        '''</summary>
        Friend Shared ReadOnly Property R45410() As String
            Get
                Return ResourceManager.GetString("R45410", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 访问远程文件或目录错误
        '''</summary>
        Friend Shared ReadOnly Property R45411() As String
            Get
                Return ResourceManager.GetString("R45411", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 获取本地文件或目录的基本信息发生错误
        '''</summary>
        Friend Shared ReadOnly Property R45412() As String
            Get
                Return ResourceManager.GetString("R45412", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 获取远程文件或目录的基本信息发生错误
        '''</summary>
        Friend Shared ReadOnly Property R45413() As String
            Get
                Return ResourceManager.GetString("R45413", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 创建远程文件或目录时发生错误
        '''</summary>
        Friend Shared ReadOnly Property R45414() As String
            Get
                Return ResourceManager.GetString("R45414", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 获取文件或目录的基本信息失败
        '''</summary>
        Friend Shared ReadOnly Property R45415() As String
            Get
                Return ResourceManager.GetString("R45415", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件或目录不存在
        '''</summary>
        Friend Shared ReadOnly Property R45416() As String
            Get
                Return ResourceManager.GetString("R45416", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件或目录已存在
        '''</summary>
        Friend Shared ReadOnly Property R45417() As String
            Get
                Return ResourceManager.GetString("R45417", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 没有文件或目录的操作权限
        '''</summary>
        Friend Shared ReadOnly Property R45418() As String
            Get
                Return ResourceManager.GetString("R45418", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件访问冲突
        '''</summary>
        Friend Shared ReadOnly Property R45419() As String
            Get
                Return ResourceManager.GetString("R45419", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 已经上传了完整的文件
        '''</summary>
        Friend Shared ReadOnly Property R45420() As String
            Get
                Return ResourceManager.GetString("R45420", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 没有文件无需同步的权限
        '''</summary>
        Friend Shared ReadOnly Property R45421() As String
            Get
                Return ResourceManager.GetString("R45421", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 正在比较文件的版本号
        '''</summary>
        Friend Shared ReadOnly Property R45422() As String
            Get
                Return ResourceManager.GetString("R45422", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 没有访问远程文件或目录的权限
        '''</summary>
        Friend Shared ReadOnly Property R45423() As String
            Get
                Return ResourceManager.GetString("R45423", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 不正确的调用
        '''</summary>
        Friend Shared ReadOnly Property R45424() As String
            Get
                Return ResourceManager.GetString("R45424", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 参数错误
        '''</summary>
        Friend Shared ReadOnly Property R45425() As String
            Get
                Return ResourceManager.GetString("R45425", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 对话框没有事件处理函数
        '''</summary>
        Friend Shared ReadOnly Property R45426() As String
            Get
                Return ResourceManager.GetString("R45426", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 没有结果事件处理函数
        '''</summary>
        Friend Shared ReadOnly Property R45427() As String
            Get
                Return ResourceManager.GetString("R45427", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件已被其他程序锁定
        '''</summary>
        Friend Shared ReadOnly Property R45428() As String
            Get
                Return ResourceManager.GetString("R45428", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 已经下载了完整的文件
        '''</summary>
        Friend Shared ReadOnly Property R45429() As String
            Get
                Return ResourceManager.GetString("R45429", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 本地文件已改变
        '''</summary>
        Friend Shared ReadOnly Property R45430() As String
            Get
                Return ResourceManager.GetString("R45430", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 远程文件传输主头错误
        '''</summary>
        Friend Shared ReadOnly Property R45431() As String
            Get
                Return ResourceManager.GetString("R45431", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 设置级别无效
        '''</summary>
        Friend Shared ReadOnly Property R45501() As String
            Get
                Return ResourceManager.GetString("R45501", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 没有发送邀请的权限
        '''</summary>
        Friend Shared ReadOnly Property R45502() As String
            Get
                Return ResourceManager.GetString("R45502", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 附件错误
        '''</summary>
        Friend Shared ReadOnly Property R45503() As String
            Get
                Return ResourceManager.GetString("R45503", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 系统内部错误
        '''</summary>
        Friend Shared ReadOnly Property R45504() As String
            Get
                Return ResourceManager.GetString("R45504", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 连接数已达到服务上线
        '''</summary>
        Friend Shared ReadOnly Property R45505() As String
            Get
                Return ResourceManager.GetString("R45505", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 超出消息关注上限
        '''</summary>
        Friend Shared ReadOnly Property R45506() As String
            Get
                Return ResourceManager.GetString("R45506", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 协作者超额
        '''</summary>
        Friend Shared ReadOnly Property R45507() As String
            Get
                Return ResourceManager.GetString("R45507", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 组织成员数量超限或收到用户限制
        '''</summary>
        Friend Shared ReadOnly Property R45508() As String
            Get
                Return ResourceManager.GetString("R45508", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件分享信息错误
        '''</summary>
        Friend Shared ReadOnly Property R45509() As String
            Get
                Return ResourceManager.GetString("R45509", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 没有用户的公开密钥
        '''</summary>
        Friend Shared ReadOnly Property R45510() As String
            Get
                Return ResourceManager.GetString("R45510", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 文件分享访问路径错误
        '''</summary>
        Friend Shared ReadOnly Property R45511() As String
            Get
                Return ResourceManager.GetString("R45511", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 解密密钥错误
        '''</summary>
        Friend Shared ReadOnly Property R45512() As String
            Get
                Return ResourceManager.GetString("R45512", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 密钥所有者错误
        '''</summary>
        Friend Shared ReadOnly Property R45513() As String
            Get
                Return ResourceManager.GetString("R45513", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 没有对应组织
        '''</summary>
        Friend Shared ReadOnly Property R45514() As String
            Get
                Return ResourceManager.GetString("R45514", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 没有对应用户
        '''</summary>
        Friend Shared ReadOnly Property R45515() As String
            Get
                Return ResourceManager.GetString("R45515", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 组织已存在
        '''</summary>
        Friend Shared ReadOnly Property R45516() As String
            Get
                Return ResourceManager.GetString("R45516", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 用户已存在
        '''</summary>
        Friend Shared ReadOnly Property R45517() As String
            Get
                Return ResourceManager.GetString("R45517", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串，该字符串类似于 分享包已存在
        '''</summary>
        Friend Shared ReadOnly Property R45518() As String
            Get
                Return ResourceManager.GetString("R45518", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
