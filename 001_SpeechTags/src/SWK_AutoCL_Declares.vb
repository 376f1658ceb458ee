''' <summary>
''' Declares the constants and the entry points used to call the native SKCA32.dll library from
''' Visual Basic. Each Declare has no Alias and no character-set keyword, so each name is looked up
''' as-is in the DLL and String arguments are marshaled as ANSI. The Short error constants are the
''' codes that the Integer-returning functions report. The Integer constants are option, flag and
''' status values passed in the flags, options and action arguments. Many flag values repeat across
''' regions, such as &amp;H1, so a value only means something to the function whose argument it is
''' passed in.
''' </summary>
Module SWK_AutoCL_Declares

#Region "Error codes"

    'Return values for SWK exported functions
    Public Const SWKERR_NONE As Short = 0
    ''' <summary>
    ''' Codes run without gaps from 0 to 30, so a returned Integer in that range matches exactly one
    ''' name here. The Short constants widen to Integer when they are compared with a function
    ''' result, so no cast is needed.
    ''' </summary>
    Public Const SWKERR_WINSOCK_STARTUP_ERROR As Short = 1
    Public Const SWKERR_WINSOCK_CANNOT_RESOLVE_HOST As Short = 2
    Public Const SWKERR_WINSOCK_CANNOT_CREATE_SOCKET As Short = 3
    Public Const SWKERR_WINSOCK_CANNOT_CONNECT_TO_SERVER As Short = 4
    Public Const SWKERR_WINSOCK_CANNOT_SEND_DATA As Short = 5
    Public Const SWKERR_WINSOCK_CANNOT_READ_DATA As Short = 6
    Public Const SWKERR_NO_MORE_SOFTWARE_KEYS_AVAILABLE As Short = 7
    Public Const SWKERR_INVALID_SERVER_RESPONSE As Short = 8
    Public Const SWKERR_CANNOT_ALLOCATE_MEMORY As Short = 9
    Public Const SWKERR_WINSOCK_CANNOT_RESOLVE_PROXY As Short = 10
    Public Const SWKERR_WININET_UNAVAILABLE As Short = 11
    Public Const SWKERR_WININET_FUNCTION_UNAVAILABLE As Short = 12
    Public Const SWKERR_NO_CONNECTION As Short = 13
    Public Const SWKERR_INTERNAL_ERROR As Short = 14
    Public Const SWKERR_WINSOCK_CONNECT_ERROR As Short = 15
    Public Const SWKERR_WINSOCK_BUFFER_OVERFLOW As Short = 16
    Public Const SWKERR_PARTIAL_CONNECTION As Short = 17
    Public Const SWKERR_INVALID_PROXY_LOGIN As Short = 18
    Public Const SWKERR_SERVER_DOWN As Short = 19
    Public Const SWKERR_FILE_ERROR As Short = 20
    Public Const SWKERR_FTP_FILENOTFOUND As Short = 21
    Public Const SWKERR_CANCEL As Short = 22
    Public Const SWKERR_ERROR_CREATING_WINDOW As Short = 23
    Public Const SWKERR_COULD_NOT_CREATE_FILE As Short = 24
    Public Const SWKERR_ITEMNOTFOUND As Short = 25
    Public Const SWKERR_INVALIDPASSWORD As Short = 26
    Public Const SWKERR_UPLOADFAILED As Short = 27
    Public Const SWKERR_CONNECTION_TIMEOUT As Short = 28
    Public Const SWKERR_OS_INVALID As Short = 29
    Public Const SWKERR_INVALID_PARAMETERS As Short = 30

#End Region

#Region "SK_GetHttp"
    ''' <summary>
    ''' These are single bits (1, 2, 4, 8, &amp;H10, &amp;H20), so several can be combined with Or
    ''' into one flags argument. For example, SK_FULL_CONNECTIVITY Or SK_GET_PROXY gives &amp;H11. A
    ''' single option is tested with And, not with =.
    ''' </summary>
    Public Const SK_FULL_CONNECTIVITY As Integer = &H1
    Public Const SK_WININET_CONNECTIVITY_ONLY As Integer = &H2
    Public Const SK_CONNECTIVITY_QUICKCHECK As Integer = &H4
    Public Const SK_CONNECTIVITY_FULLCHECK As Integer = &H8
    Public Const SK_GET_PROXY As Integer = &H10
    Public Const SK_PROXY_CONNECTION_TEST As Integer = &H20
#End Region

#Region "SK_FileDownlaod and SK_FileUpload"
    ''' <summary>
    ''' These values reuse bits from the SK_GetHttp region, for example SK_NO_OVERWRITE and
    ''' SK_FULL_CONNECTIVITY are both &amp;H1. Combine them only with flags meant for the same call.
    ''' </summary>
    Public Const SK_NO_OVERWRITE As Integer = &H1
    Public Const SK_OVERWRITE As Integer = &H2
    Public Const SK_OPTIN1 As Integer = &H4
    Public Const SK_OPTIN2 As Integer = &H8
    'socket flag from SK_GetHttp
    Public Const SK_SOCKET_FLAG_CONNECTIONONLY As Integer = &H1
    ' Hide Prox button
    Public Const SK_HIDE_PROXY_BUTTON As Integer = &H1
    ''' <summary>
    ''' These two sit far above the low option bits, so they can be added to any low flag without
    ''' colliding. For example, SK_OVERWRITE Or SK_SECURE_CONNECTION is &amp;H8002, and adding
    ''' SK_SOCKETS_ONLY gives &amp;H18002.
    ''' </summary>
    Public Const SK_SECURE_CONNECTION As Integer = &H8000
    Public Const SK_SOCKETS_ONLY As Integer = &H10000
    'options
    Public Const SK_FILEOPT_HTTP As Integer = &H1
    ''' <summary>
    ''' The two file options are distinct bits, &amp;H1 and &amp;H2, and go in the options argument
    ''' of SK_FileDownlaod or SK_FileUpload rather than in flags.
    ''' </summary>
    Public Const SK_FILEOPT_FTP As Integer = &H2
    'flags
    'first bit of option que valida si se quiere validar cada archivo si es diferente de cero
    Public Const SK_FILEFLAG_VALIDATERETRY As Integer = &H1
    'controls a box edit that allow change or delete the upload user
    Public Const SK_FILEFLAG_NOIDEDIT As Integer = &H2
    'controls a box edit that allow change or not the upload usr
    Public Const SK_FILEFLAG_NOPASSEDIT As Integer = &H4
    'status falgs for callback function
    Public Const SK_STATUS_FILESIZE As Integer = &H1
    ''' <summary>
    ''' The status values from 1 to 6 are sequential numbers, not bits, so a callback must compare
    ''' them with =. Testing with And would mis-match: SK_STATUS_ERROR (3) And SK_STATUS_FILESIZE
    ''' (1) is nonzero, and so is 5 And 1 for SK_STATUS_FINISHED. SK_CALLBACK_CANCEL takes the value
    ''' 4 within the same sequence.
    ''' </summary>
    Public Const SK_STATUS_RECEIVING As Integer = &H2
    Public Const SK_STATUS_ERROR As Integer = &H3
    Public Const SK_CALLBACK_CANCEL As Integer = &H4
    Public Const SK_STATUS_FINISHED As Integer = &H5
    Public Const SK_STATUS_SENDING As Integer = &H6

#End Region

#Region "Parse"
    'flag si se quiere eliminar un caracter no permitido
    Public Const SK_STRIP_HEADER As Integer = &H1
#End Region

#Region "Firewall"
    'actions
    Public Const SK_ADD_APP As Integer = &H0
    ''' <summary>
    ''' SK_ADD_APP is zero, so it cannot be found with an And test, and the action argument must be
    ''' compared with = against exactly one of these values.
    ''' </summary>
    Public Const SK_ADD_PORT As Integer = &H1
    'flags
    Public Const SK_RETURN_OS_FAILURE As Integer = &H1
    'protocols
    Public Const FW_PROTOCOL_TCP As Integer = &H0
    ''' <summary>
    ''' The protocol values follow the same rule: TCP is 0, so passing no protocol at all is the
    ''' same as passing TCP.
    ''' </summary>
    Public Const FW_PROTOCOL_UDP As Integer = &H1
#End Region

#Region "SK_UpdateCheck"
    ''' <summary>
    ''' SK_VERIFYDAYS is &amp;H1, the same value as several flags in other regions. It is meaningful
    ''' only in the flags argument of SK_UpdateCheck.
    ''' </summary>
    Public Const SK_VERIFYDAYS As Integer = &H1
#End Region

#Region "Swk API"
    ''' <summary>
    ''' With no Alias, the declared name is also the entry point searched for in SKCA32.dll, so its
    ''' spelling must stay exactly as the export is named. The same applies to every Declare in this
    ''' region.
    ''' </summary>
    Declare Function SK_FileDownlaod Lib "SKCA32.dll" (ByVal hWnd As Integer, ByVal flags As Integer, ByVal options As Integer, ByVal server As String, ByVal port As Integer, ByVal url As String, ByVal savepath As String, ByVal UserName As String, ByVal password As String, ByVal filesize As Integer, ByVal dlgText As String, ByVal FunctionAddress As Integer) As Integer
    Declare Function SK_FileUpload Lib "SKCA32.dll" (ByVal hWnd As Integer, ByVal flags As Integer, ByVal options As Integer, ByVal server As String, ByVal port As Integer, ByVal url As String, ByVal file As String, ByVal username As String, ByVal password As String, ByVal paramlist As String, ByVal FunctionAddress As Integer) As Integer
    ''' <summary>
    ''' Every argument here is a 32-bit Integer passed ByVal, so the action and protocol constants
    ''' above are passed through unchanged.
    ''' </summary>
    Declare Function SK_Firewall Lib "SKCA32.dll" (ByVal action As Integer, ByVal flags As Integer, ByVal appname As Integer, ByVal filename As Integer, ByVal port As Integer, ByVal protocol As Integer) As Integer
    Declare Sub SK_GetErrorStr Lib "SKCA32.dll" (ByVal number As Integer, ByVal buffer As String)
    ''' <summary>
    ''' The DLL gets each string as a pointer with no length attached. For that reason, the buffer
    ''' is paired with a separate buffersize and a bufferstart count, which the caller must keep
    ''' consistent with the string it passes.
    ''' </summary>
    Declare Function SK_GetHttp Lib "SKCA32.dll" (ByVal flags As Integer, ByVal server As String, ByVal port As Integer, ByVal url As String, ByVal licenseid As Integer, ByVal password As String, ByVal buffer As String, ByVal buffersize As Integer, ByVal bufferstart As Integer) As Integer
    ''' <summary>
    ''' The replacedby argument is ByRef, so the DLL receives the address of the caller's Integer
    ''' and can write a value back into it. The ByVal String arguments carry no such guarantee in
    ''' this declaration.
    ''' </summary>
    Declare Function SK_GetLicenseStatus Lib "SKCA32.dll" (ByVal server As String, ByVal proxy As String, ByVal url As String, ByVal licenseid As Integer, ByVal password As String, ByVal status As String, ByRef replacedby As Integer, ByVal licenseupdate As String) As Integer
    ''' <summary>
    ''' Each declaration ending in Ex, here and below, takes the same arguments in the same order as
    ''' its counterpart without Ex, plus one leading flags Integer. Switching between the two forms
    ''' only needs that first argument added or removed.
    ''' </summary>
    Declare Function SK_GetLicenseStatusEx Lib "SKCA32.dll" (ByVal flags As Integer, ByVal server As String, ByVal proxy As String, ByVal url As String, ByVal licenseid As Integer, ByVal password As String, ByVal status As String, ByRef replacedby As Integer, ByVal licenseupdate As String) As Integer
    Declare Function SK_GetRegData Lib "SKCA32.dll" (ByVal server As String, ByVal proxy As String, ByVal url As String, ByVal licenseid As Integer, ByVal password As String, ByVal companyname As String, ByVal contactname As String, ByVal email As String, ByVal phone As String, ByVal ud1 As String, ByVal ud2 As String, ByVal ud3 As String, ByVal ud4 As String, ByVal ud5 As String) As Integer
    Declare Function SK_GetRegDataEx Lib "SKCA32.dll" (ByVal flags As Integer, ByVal server As String, ByVal proxy As String, ByVal url As String, ByVal licenseid As Integer, ByVal password As String, ByVal companyname As String, ByVal contactname As String, ByVal email As String, ByVal phone As String, ByVal ud1 As String, ByVal ud2 As String, ByVal ud3 As String, ByVal ud4 As String, ByVal ud5 As String) As Integer
    Declare Function SK_GetTCData Lib "SKCA32.dll" (ByVal server As String, ByVal proxy As String, ByVal url As String, ByVal licenseid As Integer, ByVal password As String, ByVal cenum As Integer, ByVal compno As Integer, ByRef result1 As Integer, ByRef result2 As Integer, ByVal licenseupd As String) As Integer
    Declare Function SK_GetTCDataEx Lib "SKCA32.dll" (ByVal flags As Integer, ByVal server As String, ByVal proxy As String, ByVal url As String, ByVal licenseid As Integer, ByVal password As String, ByVal cenum As Integer, ByVal compno As Integer, ByRef result1 As Integer, ByRef result2 As Integer, ByVal licenseupd As String) As Integer
    ''' <summary>
    ''' Three results come back through ByRef Integers: regkey1, regkey2 and licenseid. The user
    ''' codes go in ByVal, so the DLL cannot change them for the caller.
    ''' </summary>
    Declare Function SK_GetTCDataDlg Lib "SKCA32.dll" (ByVal hWnd As Integer, ByVal lfhandle As Integer, ByVal flags As Integer, ByVal server As String, ByVal proxy As String, ByVal url As String, ByVal usercode1 As Integer, ByVal usercode2 As Integer, ByRef regkey1 As Integer, ByRef regkey2 As Integer, ByRef licenseid As Integer, ByVal password As String, ByVal licenseupd As String) As Integer
    ''' <summary>
    ''' All four version parts are ByRef, so the caller passes four Integer variables and reads them
    ''' after the call, which has no return value.
    ''' </summary>
    Declare Sub SK_LibVersion Lib "SKCA32.dll" (ByRef ver1 As Integer, ByRef ver2 As Integer, ByRef ver3 As Integer, ByRef ver4 As Integer)
    ''' <summary>
    ''' The flags argument takes SK_STRIP_HEADER from the Parse region. The item argument is an
    ''' Integer index used together with the delimiter string.
    ''' </summary>
    Declare Function SK_Parse Lib "SKCA32.dll" (ByVal flags As Integer, ByVal data As String, ByVal item As Integer, ByVal delimiter As String, ByVal value As String) As Integer
    Declare Function SK_PostCounters Lib "SKCA32.dll" (ByVal server As String, ByVal proxy As String, ByVal url As String, ByVal licenseid As Integer, ByVal counter1 As Integer, ByVal counter2 As Integer, ByVal counter3 As Integer, ByVal counter4 As Integer, ByVal counter5 As Integer, ByVal licenseupd As String) As Integer
    Declare Function SK_PostCounterEx Lib "SKCA32.dll" (ByVal flags As Integer, ByVal server As String, ByVal proxy As String, ByVal url As String, ByVal licenseid As Integer, ByVal counter1 As Integer, ByVal counter2 As Integer, ByVal counter3 As Integer, ByVal counter4 As Integer, ByVal counter5 As Integer, ByVal licenseupd As String) As Integer
    Declare Function SK_PostEvalData Lib "SKCA32.dll" (ByVal server As String, ByVal proxy As String, ByVal url As String, ByVal firstname As String, ByVal lastname As String, ByVal email As String, ByVal phone As String, ByVal ud1 As String, ByVal ud2 As String, ByVal ud3 As String, ByVal ud4 As String, ByVal ud5 As String, ByRef regid As Integer) As Integer
    Declare Function SK_PostEvalDataEx Lib "SKCA32.dll" (ByVal flags As Integer, ByVal server As String, ByVal proxy As String, ByVal url As String, ByVal firstname As String, ByVal lastname As String, ByVal email As String, ByVal phone As String, ByVal ud1 As String, ByVal ud2 As String, ByVal ud3 As String, ByVal ud4 As String, ByVal ud5 As String, ByRef regid As Integer) As Integer
    Declare Function SK_ProcEZTrig1 Lib "SKCA32.dll" (ByVal hWnd As Integer, ByVal filename As String, ByVal password As String, ByVal flags As Integer, ByRef errorcode As Integer) As Integer
    Declare Function SK_PostStrings Lib "SKCA32.dll" (ByVal server As String, ByVal proxy As String, ByVal url As String, ByVal licenseid As Integer, ByVal string1 As String, ByVal string2 As String, ByVal string3 As String, ByVal string4 As String, ByVal string5 As String, ByVal newlicenseinfo As String) As Integer
    Declare Function SK_PostStringEx Lib "SKCA32.dll" (ByVal flags As Integer, ByVal server As String, ByVal proxy As String, ByVal url As String, ByVal licenseid As Integer, ByVal string1 As String, ByVal string2 As String, ByVal string3 As String, ByVal string4 As String, ByVal string5 As String, ByVal newlicenseinfo As String) As Integer
    Declare Function SK_ConnectionState Lib "SKCA32.dll" (ByVal flags As Integer, ByVal server As String, ByVal proxy As String, ByVal proxyuser As String, ByVal proxypassword As String, ByVal timeout As Integer) As Integer
    Declare Function SK_PostRegData Lib "SKCA32.dll" (ByVal flags As Integer, ByVal server As String, ByVal proxy As String, ByVal url As String, ByVal LicenseID As Integer, ByVal password As String, ByVal companyname As String, ByVal firstname As String, ByVal lastname As String, ByVal address1 As String, ByVal address2 As String, ByVal city As String, ByVal state As String, ByVal postalcode As String, ByVal country As String, ByVal phone As String, ByVal fax As String, ByVal email As String) As Integer
    ''' <summary>
    ''' This call takes data with datasize and message with msgsize as pairs, for the same
    ''' pointer-length reason as SK_GetHttp. Only replacedby is ByRef among its arguments.
    ''' </summary>
    Declare Function SK_UpdateCheck Lib "SKCA32.dll" (ByVal flags As Integer, ByVal options As Integer, ByVal server As String, ByVal port As Integer, ByVal url As String, ByVal productid As Integer, ByVal prodname As String, ByVal languagecode As String, ByVal ver1 As Integer, ByVal ver2 As Integer, ByVal ver3 As Integer, ByVal ver4 As Integer, ByVal action As String, ByVal data As String, ByVal datasize As Integer, ByVal message As String, ByVal msgsize As Integer, ByVal urlinfo As String, ByVal latestversion As String, ByVal releasedate As String, ByVal licenseid As Integer, ByVal password As String, ByVal status As String, ByRef replacedby As Integer, ByVal licenseupdate As String) As Integer
    ''' <summary>
    ''' Here datalen is passed ByVal, so the DLL cannot report a changed input length back to the
    ''' caller.
    ''' </summary>
    Declare Function SK_EncodeData Lib "SKCA32.dll" (ByVal flags As Integer, ByVal in_data As String, ByVal datalen As Integer, ByVal out_buffer As String, ByVal outbufferlen As Integer) As Integer
    ''' <summary>
    ''' Unlike SK_EncodeData, datalen is ByRef in this call, so the caller's variable may hold a
    ''' different value after the call returns.
    ''' </summary>
    Declare Function SK_DecodeData Lib "SKCA32.dll" (ByVal flags As Integer, ByVal in_data As String, ByRef datalen As Integer, ByVal out_buffer As String, ByVal outbuffersize As Integer) As Integer
#End Region

End Module
