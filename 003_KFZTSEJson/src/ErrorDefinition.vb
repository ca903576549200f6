''' <summary>
''' Holds two families of Integer error codes as Const values. The ERROR_* codes run without gaps
''' from -5001 to -5037, and the JSON_CODE_* codes are positive, from 1 to 35. Because the two
''' ranges do not overlap, one Integer can be tested against both families without ambiguity. Const
''' values are inlined where they are used, so after changing a number here, callers in other
''' assemblies must be rebuilt to see it.
''' </summary>
Public Class ErrorDefinition


    ''' <summary>
    ''' The negative family steps down by one per constant, so the next entry after -5037 would be
    ''' -5038. Each value must stay unique, because a Select Case matches only the first equal case.
    ''' </summary>
    Public Const ERROR_RETRIEVE_LOG_MESSAGE_FAILED As Integer = -5001
    Public Const ERROR_STORAGE_FAILURE As Integer = -5002
    Public Const ERROR_UPDATE_TIME_FAILED As Integer = -5003
    Public Const ERROR_PARAMETER_MISMATCH As Integer = -5004
    Public Const ERROR_ID_NOT_FOUND As Integer = -5005
    Public Const ERROR_TRANSACTION_NUMBER_NOT_FOUND As Integer = -5006
    Public Const ERROR_NO_DATA_AVAILABLE As Integer = -5007
    Public Const ERROR_TOO_MANY_RECORDS As Integer = -5008
    Public Const ERROR_START_TRANSACTION_FAILED As Integer = -5009
    Public Const ERROR_UPDATE_TRANSACTION_FAILED As Integer = -5010
    Public Const ERROR_FINISH_TRANSACTION_FAILED As Integer = -5011
    Public Const ERROR_RESTORE_FAILED As Integer = -5012
    Public Const ERROR_STORING_INIT_DATA_FAILED As Integer = -5013
    Public Const ERROR_EXPORT_CERT_FAILED As Integer = -5014
    Public Const ERROR_NO_LOG_MESSAGE As Integer = -5015
    Public Const ERROR_READING_LOG_MESSAGE As Integer = -5016
    Public Const ERROR_NO_TRANSACTION As Integer = -5017
    Public Const ERROR_SE_API_NOT_INITIALIZED As Integer = -5018
    Public Const ERROR_TIME_NOT_SET As Integer = -5019
    Public Const ERROR_CERTIFICATE_EXPIRED As Integer = -5020
    Public Const ERROR_SECURE_ELEMENT_DISABLED As Integer = -5021
    Public Const ERROR_USER_NOT_AUTHORIZED As Integer = -5022
    Public Const ERROR_USER_NOT_AUTHENTICATED As Integer = -5023
    Public Const ERROR_DESCRIPTION_NOT_SET_BY_MANUFACTURER As Integer = -5024
    Public Const ERROR_DESCRIPTION_SET_BY_MANUFACTURER As Integer = -5025
    Public Const ERROR_EXPORT_SERIAL_NUMBERS_FAILED As Integer = -5026
    Public Const ERROR_GET_MAX_NUMBER_OF_CLIENTS_FAILED As Integer = -5027
    Public Const ERROR_GET_CURRENT_NUMBER_OF_CLIENTS_FAILED As Integer = -5028
    Public Const ERROR_GET_MAX_NUMBER_TRANSACTIONS_FAILED As Integer = -5029
    Public Const ERROR_GET_CURRENT_NUMBER_OF_TRANSACTIONS_FAILED As Integer = -5030
    Public Const ERROR_GET_SUPPORTED_UPDATE_VARIANTS_FAILED As Integer = -5031
    Public Const ERROR_DELETE_STORED_DATA_FAILED As Integer = -5032
    Public Const ERROR_UNEXPORTED_STORED_DATA As Integer = -5033
    Public Const ERROR_SIGNING_SYSTEM_OPERATION_DATA_FAILED As Integer = -5034
    Public Const ERROR_USER_ID_NOT_MANAGED As Integer = -5035
    Public Const ERROR_USER_ID_NOT_AUTHENTICATED As Integer = -5036
    Public Const ERROR_DISABLE_SECURE_ELEMENT_FAILED As Integer = -5037

    ''' <summary>
    ''' The positive family skips 6, 7 and 17. A received code with one of those values matches no
    ''' name below.
    ''' </summary>
    Public Const JSON_CODE_COMMAND_UNKNOWN As Integer = 1
    Public Const JSON_CODE_COMMAND_UNSUPPORTED As Integer = 2
    Public Const JSON_CODE_PARAMETER_MISSING As Integer = 3
    Public Const JSON_CODE_PARAMETER_INVALID As Integer = 4
    Public Const JSON_CODE_COMMAND_CANNOT_BE_PROCESSED As Integer = 5
    Public Const JSON_CODE_DEVICE_ERROR As Integer = 8
    Public Const JSON_CODE_PARAMETER_INVALID_BASE64 As Integer = 9
    Public Const JSON_CODE_ERROR_IN_EXPORT_REMOVE_MODE As Integer = 10
    Public Const JSON_CODE_ERROR_IN_SELFTEST_MODE As Integer = 11
    Public Const JSON_CODE_ERROR_SELFTEST_REQUIRED As Integer = 12
    Public Const JSON_CODE_ERROR_NO_DEFAULT_CLIENT_ID As Integer = 13
    Public Const JSON_CODE_ERROR_DEFAULT_CLIENT_ID_NOT_MAPPED As Integer = 14
    Public Const JSON_CODE_ERROR_IN_EXPORT_DATA_MODE As Integer = 15
    Public Const JSON_CODE_WRITE_ERROR As Integer = 16
    Public Const JSON_CODE_NOT_ALLOWED As Integer = 18
    Public Const JSON_CODE_ERROR_CLIENT_NOT_REGISTERED As Integer = 19
    Public Const JSON_CODE_ERROR_CRYPTOCARD_NOTFOUND As Integer = 20
    Public Const JSON_CODE_MAX_PARALLEL_TRANSACTIONS_REACHED As Integer = 21
    Public Const JSON_CODE_MAX_SIGNATURES_REACHED As Integer = 22
    Public Const JSON_CODE_MAX_REGISTERED_CLIENTS_REACHED As Integer = 23
    Public Const JSON_CODE_ERROR_CLIENT_HAS_UNFINISHED_TRANSACTIONS As Integer = 24
    Public Const JSON_CODE_ERROR_DEVICE_HAS_UNFINISHED_TRANSACTIONS As Integer = 25
    ''' <summary>
    ''' From 26 to 35, the invalid and wrong cases each run in user, password, PUK order (26–31).
    ''' Then come blocked for user (32) and PUK (33), and same for password (34) and PUK (35).
    ''' </summary>
    Public Const JSON_CODE_ERROR_PARAMETER_USER_INVALID As Integer = 26
    Public Const JSON_CODE_ERROR_PARAMETER_PASSWORD_INVALID As Integer = 27
    Public Const JSON_CODE_ERROR_PARAMETER_PUK_INVALID As Integer = 28
    Public Const JSON_CODE_ERROR_PARAMETER_USER_WRONG As Integer = 29
    Public Const JSON_CODE_ERROR_PARAMETER_PASSWORD_WRONG As Integer = 30
    Public Const JSON_CODE_ERROR_PARAMETER_PUK_WRONG As Integer = 31
    Public Const JSON_CODE_ERROR_PARAMETER_USER_BLOCKED As Integer = 32
    Public Const JSON_CODE_ERROR_PARAMETER_PUK_BLOCKED As Integer = 33
    Public Const JSON_CODE_ERROR_PARAMETER_PASSWORD_SAME As Integer = 34
    Public Const JSON_CODE_ERROR_PARAMETER_PUK_SAME As Integer = 35

    ''' <summary>
    ''' No instance is needed, because Const members are implicitly Shared.
    ''' ErrorDefinition.JSON_CODE_NOT_ALLOWED works without New.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
