Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R28804() As String
            Get
                Return ResourceManager.GetString("R28804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28805() As String
            Get
                Return ResourceManager.GetString("R28805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28806() As String
            Get
                Return ResourceManager.GetString("R28806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28807() As String
            Get
                Return ResourceManager.GetString("R28807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28808() As String
            Get
                Return ResourceManager.GetString("R28808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28809() As String
            Get
                Return ResourceManager.GetString("R28809", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28810() As String
            Get
                Return ResourceManager.GetString("R28810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28811() As String
            Get
                Return ResourceManager.GetString("R28811", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28812() As String
            Get
                Return ResourceManager.GetString("R28812", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28813() As String
            Get
                Return ResourceManager.GetString("R28813", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28814() As String
            Get
                Return ResourceManager.GetString("R28814", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28815() As String
            Get
                Return ResourceManager.GetString("R28815", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28816() As String
            Get
                Return ResourceManager.GetString("R28816", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28817() As String
            Get
                Return ResourceManager.GetString("R28817", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28818() As String
            Get
                Return ResourceManager.GetString("R28818", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28819() As String
            Get
                Return ResourceManager.GetString("R28819", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28820() As String
            Get
                Return ResourceManager.GetString("R28820", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28821() As String
            Get
                Return ResourceManager.GetString("R28821", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28822() As String
            Get
                Return ResourceManager.GetString("R28822", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28823() As String
            Get
                Return ResourceManager.GetString("R28823", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28824() As String
            Get
                Return ResourceManager.GetString("R28824", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28825() As String
            Get
                Return ResourceManager.GetString("R28825", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28826() As String
            Get
                Return ResourceManager.GetString("R28826", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28827() As String
            Get
                Return ResourceManager.GetString("R28827", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28828() As String
            Get
                Return ResourceManager.GetString("R28828", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28829() As String
            Get
                Return ResourceManager.GetString("R28829", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28830() As String
            Get
                Return ResourceManager.GetString("R28830", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28831() As String
            Get
                Return ResourceManager.GetString("R28831", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28832() As String
            Get
                Return ResourceManager.GetString("R28832", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28833() As String
            Get
                Return ResourceManager.GetString("R28833", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28834() As String
            Get
                Return ResourceManager.GetString("R28834", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28835() As String
            Get
                Return ResourceManager.GetString("R28835", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28836() As String
            Get
                Return ResourceManager.GetString("R28836", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28837() As String
            Get
                Return ResourceManager.GetString("R28837", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28838() As String
            Get
                Return ResourceManager.GetString("R28838", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28839() As String
            Get
                Return ResourceManager.GetString("R28839", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28840() As String
            Get
                Return ResourceManager.GetString("R28840", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28841() As String
            Get
                Return ResourceManager.GetString("R28841", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28842() As String
            Get
                Return ResourceManager.GetString("R28842", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28843() As String
            Get
                Return ResourceManager.GetString("R28843", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28844() As String
            Get
                Return ResourceManager.GetString("R28844", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28845() As String
            Get
                Return ResourceManager.GetString("R28845", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28846() As String
            Get
                Return ResourceManager.GetString("R28846", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28847() As String
            Get
                Return ResourceManager.GetString("R28847", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28848() As String
            Get
                Return ResourceManager.GetString("R28848", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28849() As String
            Get
                Return ResourceManager.GetString("R28849", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28850() As String
            Get
                Return ResourceManager.GetString("R28850", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28851() As String
            Get
                Return ResourceManager.GetString("R28851", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28852() As String
            Get
                Return ResourceManager.GetString("R28852", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28853() As String
            Get
                Return ResourceManager.GetString("R28853", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28854() As String
            Get
                Return ResourceManager.GetString("R28854", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28855() As String
            Get
                Return ResourceManager.GetString("R28855", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28856() As String
            Get
                Return ResourceManager.GetString("R28856", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28857() As String
            Get
                Return ResourceManager.GetString("R28857", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28858() As String
            Get
                Return ResourceManager.GetString("R28858", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28859() As String
            Get
                Return ResourceManager.GetString("R28859", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28860() As String
            Get
                Return ResourceManager.GetString("R28860", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28861() As String
            Get
                Return ResourceManager.GetString("R28861", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28862() As String
            Get
                Return ResourceManager.GetString("R28862", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28863() As String
            Get
                Return ResourceManager.GetString("R28863", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28864() As String
            Get
                Return ResourceManager.GetString("R28864", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28865() As String
            Get
                Return ResourceManager.GetString("R28865", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28866() As String
            Get
                Return ResourceManager.GetString("R28866", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28867() As String
            Get
                Return ResourceManager.GetString("R28867", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28868() As String
            Get
                Return ResourceManager.GetString("R28868", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28869() As String
            Get
                Return ResourceManager.GetString("R28869", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28870() As String
            Get
                Return ResourceManager.GetString("R28870", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28871() As String
            Get
                Return ResourceManager.GetString("R28871", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28872() As String
            Get
                Return ResourceManager.GetString("R28872", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28873() As String
            Get
                Return ResourceManager.GetString("R28873", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29() As String
            Get
                Return ResourceManager.GetString("R29", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29300() As String
            Get
                Return ResourceManager.GetString("R29300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29301() As String
            Get
                Return ResourceManager.GetString("R29301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29302() As String
            Get
                Return ResourceManager.GetString("R29302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29303() As String
            Get
                Return ResourceManager.GetString("R29303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29304() As String
            Get
                Return ResourceManager.GetString("R29304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29400() As String
            Get
                Return ResourceManager.GetString("R29400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29402() As String
            Get
                Return ResourceManager.GetString("R29402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29403() As String
            Get
                Return ResourceManager.GetString("R29403", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29404() As String
            Get
                Return ResourceManager.GetString("R29404", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29405() As String
            Get
                Return ResourceManager.GetString("R29405", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29406() As String
            Get
                Return ResourceManager.GetString("R29406", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29407() As String
            Get
                Return ResourceManager.GetString("R29407", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29408() As String
            Get
                Return ResourceManager.GetString("R29408", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29409() As String
            Get
                Return ResourceManager.GetString("R29409", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29410() As String
            Get
                Return ResourceManager.GetString("R29410", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29411() As String
            Get
                Return ResourceManager.GetString("R29411", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29412() As String
            Get
                Return ResourceManager.GetString("R29412", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29413() As String
            Get
                Return ResourceManager.GetString("R29413", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29414() As String
            Get
                Return ResourceManager.GetString("R29414", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29415() As String
            Get
                Return ResourceManager.GetString("R29415", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29416() As String
            Get
                Return ResourceManager.GetString("R29416", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29417() As String
            Get
                Return ResourceManager.GetString("R29417", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29418() As String
            Get
                Return ResourceManager.GetString("R29418", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29419() As String
            Get
                Return ResourceManager.GetString("R29419", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29420() As String
            Get
                Return ResourceManager.GetString("R29420", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29421() As String
            Get
                Return ResourceManager.GetString("R29421", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29422() As String
            Get
                Return ResourceManager.GetString("R29422", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29423() As String
            Get
                Return ResourceManager.GetString("R29423", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29424() As String
            Get
                Return ResourceManager.GetString("R29424", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29425() As String
            Get
                Return ResourceManager.GetString("R29425", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29426() As String
            Get
                Return ResourceManager.GetString("R29426", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29427() As String
            Get
                Return ResourceManager.GetString("R29427", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29428() As String
            Get
                Return ResourceManager.GetString("R29428", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29429() As String
            Get
                Return ResourceManager.GetString("R29429", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29430() As String
            Get
                Return ResourceManager.GetString("R29430", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29431() As String
            Get
                Return ResourceManager.GetString("R29431", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29432() As String
            Get
                Return ResourceManager.GetString("R29432", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29433() As String
            Get
                Return ResourceManager.GetString("R29433", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29434() As String
            Get
                Return ResourceManager.GetString("R29434", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29435() As String
            Get
                Return ResourceManager.GetString("R29435", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29436() As String
            Get
                Return ResourceManager.GetString("R29436", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29437() As String
            Get
                Return ResourceManager.GetString("R29437", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29438() As String
            Get
                Return ResourceManager.GetString("R29438", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29439() As String
            Get
                Return ResourceManager.GetString("R29439", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29440() As String
            Get
                Return ResourceManager.GetString("R29440", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29441() As String
            Get
                Return ResourceManager.GetString("R29441", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29442() As String
            Get
                Return ResourceManager.GetString("R29442", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29443() As String
            Get
                Return ResourceManager.GetString("R29443", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29444() As String
            Get
                Return ResourceManager.GetString("R29444", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29445() As String
            Get
                Return ResourceManager.GetString("R29445", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29446() As String
            Get
                Return ResourceManager.GetString("R29446", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29447() As String
            Get
                Return ResourceManager.GetString("R29447", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29448() As String
            Get
                Return ResourceManager.GetString("R29448", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29449() As String
            Get
                Return ResourceManager.GetString("R29449", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29450() As String
            Get
                Return ResourceManager.GetString("R29450", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29451() As String
            Get
                Return ResourceManager.GetString("R29451", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29452() As String
            Get
                Return ResourceManager.GetString("R29452", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29453() As String
            Get
                Return ResourceManager.GetString("R29453", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29454() As String
            Get
                Return ResourceManager.GetString("R29454", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29455() As String
            Get
                Return ResourceManager.GetString("R29455", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29456() As String
            Get
                Return ResourceManager.GetString("R29456", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29458() As String
            Get
                Return ResourceManager.GetString("R29458", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3() As String
            Get
                Return ResourceManager.GetString("R3", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R30() As String
            Get
                Return ResourceManager.GetString("R30", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3000() As String
            Get
                Return ResourceManager.GetString("R3000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3002() As String
            Get
                Return ResourceManager.GetString("R3002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3003() As String
            Get
                Return ResourceManager.GetString("R3003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3004() As String
            Get
                Return ResourceManager.GetString("R3004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3005() As String
            Get
                Return ResourceManager.GetString("R3005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3006() As String
            Get
                Return ResourceManager.GetString("R3006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3007() As String
            Get
                Return ResourceManager.GetString("R3007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R31() As String
            Get
                Return ResourceManager.GetString("R31", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3100() As String
            Get
                Return ResourceManager.GetString("R3100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3101() As String
            Get
                Return ResourceManager.GetString("R3101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3102() As String
            Get
                Return ResourceManager.GetString("R3102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3103() As String
            Get
                Return ResourceManager.GetString("R3103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3104() As String
            Get
                Return ResourceManager.GetString("R3104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3105() As String
            Get
                Return ResourceManager.GetString("R3105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3106() As String
            Get
                Return ResourceManager.GetString("R3106", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3107() As String
            Get
                Return ResourceManager.GetString("R3107", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3108() As String
            Get
                Return ResourceManager.GetString("R3108", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3109() As String
            Get
                Return ResourceManager.GetString("R3109", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3110() As String
            Get
                Return ResourceManager.GetString("R3110", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R31101() As String
            Get
                Return ResourceManager.GetString("R31101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R31102() As String
            Get
                Return ResourceManager.GetString("R31102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R31103() As String
            Get
                Return ResourceManager.GetString("R31103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R31104() As String
            Get
                Return ResourceManager.GetString("R31104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R31105() As String
            Get
                Return ResourceManager.GetString("R31105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3111() As String
            Get
                Return ResourceManager.GetString("R3111", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3112() As String
            Get
                Return ResourceManager.GetString("R3112", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3113() As String
            Get
                Return ResourceManager.GetString("R3113", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3114() As String
            Get
                Return ResourceManager.GetString("R3114", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3115() As String
            Get
                Return ResourceManager.GetString("R3115", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3116() As String
            Get
                Return ResourceManager.GetString("R3116", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3117() As String
            Get
                Return ResourceManager.GetString("R3117", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3118() As String
            Get
                Return ResourceManager.GetString("R3118", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3119() As String
            Get
                Return ResourceManager.GetString("R3119", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3120() As String
            Get
                Return ResourceManager.GetString("R3120", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3121() As String
            Get
                Return ResourceManager.GetString("R3121", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3122() As String
            Get
                Return ResourceManager.GetString("R3122", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3123() As String
            Get
                Return ResourceManager.GetString("R3123", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3124() As String
            Get
                Return ResourceManager.GetString("R3124", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3125() As String
            Get
                Return ResourceManager.GetString("R3125", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3126() As String
            Get
                Return ResourceManager.GetString("R3126", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3127() As String
            Get
                Return ResourceManager.GetString("R3127", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3128() As String
            Get
                Return ResourceManager.GetString("R3128", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32() As String
            Get
                Return ResourceManager.GetString("R32", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32100() As String
            Get
                Return ResourceManager.GetString("R32100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32101() As String
            Get
                Return ResourceManager.GetString("R32101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32102() As String
            Get
                Return ResourceManager.GetString("R32102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32103() As String
            Get
                Return ResourceManager.GetString("R32103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32104() As String
            Get
                Return ResourceManager.GetString("R32104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32105() As String
            Get
                Return ResourceManager.GetString("R32105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32106() As String
            Get
                Return ResourceManager.GetString("R32106", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32107() As String
            Get
                Return ResourceManager.GetString("R32107", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32108() As String
            Get
                Return ResourceManager.GetString("R32108", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32109() As String
            Get
                Return ResourceManager.GetString("R32109", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32110() As String
            Get
                Return ResourceManager.GetString("R32110", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32111() As String
            Get
                Return ResourceManager.GetString("R32111", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32112() As String
            Get
                Return ResourceManager.GetString("R32112", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32113() As String
            Get
                Return ResourceManager.GetString("R32113", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32200() As String
            Get
                Return ResourceManager.GetString("R32200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32201() As String
            Get
                Return ResourceManager.GetString("R32201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32202() As String
            Get
                Return ResourceManager.GetString("R32202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32203() As String
            Get
                Return ResourceManager.GetString("R32203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32204() As String
            Get
                Return ResourceManager.GetString("R32204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32205() As String
            Get
                Return ResourceManager.GetString("R32205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32206() As String
            Get
                Return ResourceManager.GetString("R32206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32207() As String
            Get
                Return ResourceManager.GetString("R32207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32208() As String
            Get
                Return ResourceManager.GetString("R32208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32301() As String
            Get
                Return ResourceManager.GetString("R32301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32302() As String
            Get
                Return ResourceManager.GetString("R32302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32303() As String
            Get
                Return ResourceManager.GetString("R32303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32304() As String
            Get
                Return ResourceManager.GetString("R32304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32305() As String
            Get
                Return ResourceManager.GetString("R32305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32306() As String
            Get
                Return ResourceManager.GetString("R32306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32307() As String
            Get
                Return ResourceManager.GetString("R32307", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32308() As String
            Get
                Return ResourceManager.GetString("R32308", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32309() As String
            Get
                Return ResourceManager.GetString("R32309", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32310() As String
            Get
                Return ResourceManager.GetString("R32310", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32311() As String
            Get
                Return ResourceManager.GetString("R32311", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32312() As String
            Get
                Return ResourceManager.GetString("R32312", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32313() As String
            Get
                Return ResourceManager.GetString("R32313", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32500() As String
            Get
                Return ResourceManager.GetString("R32500", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32501() As String
            Get
                Return ResourceManager.GetString("R32501", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32502() As String
            Get
                Return ResourceManager.GetString("R32502", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32503() As String
            Get
                Return ResourceManager.GetString("R32503", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32504() As String
            Get
                Return ResourceManager.GetString("R32504", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32505() As String
            Get
                Return ResourceManager.GetString("R32505", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32506() As String
            Get
                Return ResourceManager.GetString("R32506", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32600() As String
            Get
                Return ResourceManager.GetString("R32600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32601() As String
            Get
                Return ResourceManager.GetString("R32601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32602() As String
            Get
                Return ResourceManager.GetString("R32602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33() As String
            Get
                Return ResourceManager.GetString("R33", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33000() As String
            Get
                Return ResourceManager.GetString("R33000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33001() As String
            Get
                Return ResourceManager.GetString("R33001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33002() As String
            Get
                Return ResourceManager.GetString("R33002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33003() As String
            Get
                Return ResourceManager.GetString("R33003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33004() As String
            Get
                Return ResourceManager.GetString("R33004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33007() As String
            Get
                Return ResourceManager.GetString("R33007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33008() As String
            Get
                Return ResourceManager.GetString("R33008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33009() As String
            Get
                Return ResourceManager.GetString("R33009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3301() As String
            Get
                Return ResourceManager.GetString("R3301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33010() As String
            Get
                Return ResourceManager.GetString("R33010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33011() As String
            Get
                Return ResourceManager.GetString("R33011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33012() As String
            Get
                Return ResourceManager.GetString("R33012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33013() As String
            Get
                Return ResourceManager.GetString("R33013", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33014() As String
            Get
                Return ResourceManager.GetString("R33014", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33015() As String
            Get
                Return ResourceManager.GetString("R33015", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33016() As String
            Get
                Return ResourceManager.GetString("R33016", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33017() As String
            Get
                Return ResourceManager.GetString("R33017", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33018() As String
            Get
                Return ResourceManager.GetString("R33018", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33019() As String
            Get
                Return ResourceManager.GetString("R33019", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3302() As String
            Get
                Return ResourceManager.GetString("R3302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33020() As String
            Get
                Return ResourceManager.GetString("R33020", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33021() As String
            Get
                Return ResourceManager.GetString("R33021", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33022() As String
            Get
                Return ResourceManager.GetString("R33022", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33023() As String
            Get
                Return ResourceManager.GetString("R33023", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33024() As String
            Get
                Return ResourceManager.GetString("R33024", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33025() As String
            Get
                Return ResourceManager.GetString("R33025", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33026() As String
            Get
                Return ResourceManager.GetString("R33026", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33027() As String
            Get
                Return ResourceManager.GetString("R33027", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33028() As String
            Get
                Return ResourceManager.GetString("R33028", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33029() As String
            Get
                Return ResourceManager.GetString("R33029", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3303() As String
            Get
                Return ResourceManager.GetString("R3303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33030() As String
            Get
                Return ResourceManager.GetString("R33030", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33031() As String
            Get
                Return ResourceManager.GetString("R33031", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33032() As String
            Get
                Return ResourceManager.GetString("R33032", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33033() As String
            Get
                Return ResourceManager.GetString("R33033", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33034() As String
            Get
                Return ResourceManager.GetString("R33034", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33035() As String
            Get
                Return ResourceManager.GetString("R33035", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33036() As String
            Get
                Return ResourceManager.GetString("R33036", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33037() As String
            Get
                Return ResourceManager.GetString("R33037", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33038() As String
            Get
                Return ResourceManager.GetString("R33038", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33039() As String
            Get
                Return ResourceManager.GetString("R33039", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3304() As String
            Get
                Return ResourceManager.GetString("R3304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33040() As String
            Get
                Return ResourceManager.GetString("R33040", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33041() As String
            Get
                Return ResourceManager.GetString("R33041", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33042() As String
            Get
                Return ResourceManager.GetString("R33042", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33043() As String
            Get
                Return ResourceManager.GetString("R33043", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33044() As String
            Get
                Return ResourceManager.GetString("R33044", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33045() As String
            Get
                Return ResourceManager.GetString("R33045", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33046() As String
            Get
                Return ResourceManager.GetString("R33046", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33047() As String
            Get
                Return ResourceManager.GetString("R33047", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33048() As String
            Get
                Return ResourceManager.GetString("R33048", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33049() As String
            Get
                Return ResourceManager.GetString("R33049", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3305() As String
            Get
                Return ResourceManager.GetString("R3305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33050() As String
            Get
                Return ResourceManager.GetString("R33050", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33051() As String
            Get
                Return ResourceManager.GetString("R33051", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33052() As String
            Get
                Return ResourceManager.GetString("R33052", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33053() As String
            Get
                Return ResourceManager.GetString("R33053", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33054() As String
            Get
                Return ResourceManager.GetString("R33054", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33055() As String
            Get
                Return ResourceManager.GetString("R33055", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33056() As String
            Get
                Return ResourceManager.GetString("R33056", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33057() As String
            Get
                Return ResourceManager.GetString("R33057", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
