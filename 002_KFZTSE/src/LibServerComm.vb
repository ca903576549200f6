' Wraps three native functions from libservercomm.dll: one sets the host and four ports, one
' reconfigures a company by number, user and password, and one sends a request string and reads
' response and result text from caller-allocated buffers. Each wrapper returns the native int
' status unchanged. On an exception the wrapper sets its status to 1 and then rethrows, so 1 never
' reaches the caller. Only the generic request changes instance state, by storing its two outputs
' in the public fields.
Imports System.Runtime.InteropServices
Imports System.Text
Imports NLog

Public Class LibServerComm
    ''' <summary>
    ''' These fields are filled only after srvcomm_generic_request returns, so a call that throws
    ''' leaves the previous request's text in place.
    ''' </summary>
    Public srvcomm_response As String = ""
    Public srvcomm_result As String = ""

    <DllImport("libservercomm.dll", EntryPoint:="srvcomm_configure", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Function srvcomm_configure(ByRef Server_config As servercomm_config) As Int32
    End Function

    ' Call signature: 
    '   - int srvcomm_reconfigure_company(const int company_number, const char user[], const char pass[]);
    <DllImport("libservercomm.dll", EntryPoint:="srvcomm_reconfigure_company", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Function srvcomm_reconfigure_company(ByVal company_number As Int32, ByVal user As String, ByVal pass As String) As Int32
    End Function

    ' Call signature: 
    '   - int srvcomm_generic_request(char* request, char *response, int response_len, char *result, int result_len);
    <DllImport("libservercomm.dll", EntryPoint:="srvcomm_generic_request", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Function srvcomm_generic_request(ByVal request As String, ByVal response As StringBuilder, ByVal responseLength As Int32, ByVal result As StringBuilder, ByVal resultLength As Int32) As Int32
    End Function

    ''' <summary>
    ''' Passed ByRef, so the native side gets a pointer to this layout, and the field order and
    ''' types must match what srvcomm_configure expects.
    ''' </summary>
    Structure servercomm_config
        Public host As String
        Public socket_port As Int32
        Public http_port As Int32
        Public https_port As Int32
        Public clientcomm_port As Int32
    End Structure

    Public Function Initialise_Servercomm(p_host As String, p_socket_port As Int32, p_http_port As Int32, p_https_port As Int32, p_clientcomm_port As Int32) As Int32
        Dim retval As Int32 = 0
        Dim cfg As New servercomm_config
        cfg.host = p_host
        cfg.socket_port = p_socket_port
        cfg.http_port = p_http_port
        cfg.https_port = p_https_port
        cfg.clientcomm_port = p_clientcomm_port
        Try
            retval = srvcomm_configure(cfg)
        Catch ex As Exception
            retval = 1
            Throw
        End Try
        Return retval
    End Function

    Public Function Reconfigure_Servercomm(p_firma As Int32, p_user As String, p_pass As String) As Int32
        Dim retval As Int32 = 0
        Try
            retval = srvcomm_reconfigure_company(p_firma, p_user, p_pass)
        Catch ex As Exception
            retval = 1
            Throw
        End Try
        Return retval
    End Function

    Public Function GenericRequest_Servercomm(JsonMessage As String) As Int32
        Dim ret_val As Int32 = 0

        ' Each capacity and its length argument must stay equal, here 10000 and 2000, because the
        ' native side relies on the length to know how much it may write.
        Dim resp_buf As New StringBuilder(10000)
        Dim resp_len As Int32 = 10000
        Dim result_buf As New StringBuilder(2000)
        Dim result_len As Int32 = 2000

        Try
            ret_val = srvcomm_generic_request(JsonMessage, resp_buf, resp_len, result_buf, result_len)
            srvcomm_response = resp_buf.ToString
            srvcomm_result = result_buf.ToString

        Catch ex As Exception
            ret_val = 1
            Throw
        End Try
        Return ret_val
    End Function
End Class
