REM - API Class : PerformSelfTestRequest
''' <summary>
''' With OptIn, only members marked with JsonProperty are read or written. A property added without
''' the attribute is silently left out of the JSON. Every class in this namespace follows this rule.
''' </summary>
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class PerformSelfTestRequest

    ''' <summary>
    ''' Command is a plain string that this class never fills, so the caller must set it before
    ''' serializing. Under default serializer settings an unset Command is written as "Command":null
    ''' rather than left out.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Command")>
    Public Property Command As String
       
    ''' <summary>
    ''' ClientID is passed through as text, with no check on its form or length in this class.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("ClientID")>
    Public Property ClientID As String
       
End Class

REM - API Class : PerformSelfTestResponse
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class PerformSelfTestResponse

    ''' <summary>
    ''' Responses reuse the request's "Command" key, so a reply carries the same command name text
    ''' as the request it answers.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Command")>
    Public Property Command As String
       
    ''' <summary>
    ''' Status is free text, not an enum, so any value the other side sends is kept as-is. Code that
    ''' branches on it must compare the exact strings.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Status")>
    Public Property Status As String
       
End Class

REM - API Class : PerformSelfTestStart
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class PerformSelfTestStart

    ''' <summary>
    ''' Each event class maps a property named Event plus its class name onto the shared "Event"
    ''' key. The key comes from the attribute string, so renaming the property leaves the JSON
    ''' unchanged, but editing the string breaks matching.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Event")>
    Public Property EventPerformSelfTestStart As String
       
    ''' <summary>
    ''' SelfTestID is a String here, a UInt32 in PerformSelfTestEndOK and an Integer in
    ''' PerformSelfTestEndError. Code that pairs a start event with its end event has to convert
    ''' between these types before comparing.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("SelfTestID")>
    Public Property SelfTestID As String
    
End Class

REM - API Class : PerformSelfTestEndOK
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class PerformSelfTestEndOK

    <Newtonsoft.Json.JsonProperty("Event")>
    Public Property EventPerformSelfTestEndOK As String
       
    ''' <summary>
    ''' As a UInt32 this holds 0 to 4294967295, so a negative number in the JSON cannot be stored
    ''' and reading fails. If the key is absent, the value stays 0.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("SelfTestID")>
    Public Property SelfTestID As System.UInt32
       
    <Newtonsoft.Json.JsonProperty("Status")>
    Public Property Status As String
       
End Class

REM - API Class : PerformSelfTestEndError
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class PerformSelfTestEndError

    <Newtonsoft.Json.JsonProperty("Event")>
    Public Property EventPerformSelfTestEndError As String
       
    ''' <summary>
    ''' As an Integer this holds -2147483648 to 2147483647. A missing key leaves it at 0, which
    ''' looks the same as an explicit 0.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("SelfTestID")>
    Public Property SelfTestID As Integer
       
    <Newtonsoft.Json.JsonProperty("Status")>
    Public Property Status As String
       
    ''' <summary>
    ''' Code is a value type, so an absent key and "Code":0 both read as 0. Serializing always
    ''' writes a number, even when nothing was set.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Code")>
    Public Property Code As Integer
       
    <Newtonsoft.Json.JsonProperty("Desc")>
    Public Property Desc As String
       
End Class

REM - API Class : SelfTestStatus
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class SelfTestStatus

    <Newtonsoft.Json.JsonProperty("Event")>
    Public Property EventSelfTestStatus As String
       
    ''' <summary>
    ''' The property carries the name of its JSON key, as in SignatureStatus and MemoryStatus.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("SelfTestStatus")>
    Public Property SelfTestStatus As String
    
End Class

REM - API Class : SignatureStatus
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class SignatureStatus

    <Newtonsoft.Json.JsonProperty("Event")>
    Public Property EventSignatureStatus As String
       
    <Newtonsoft.Json.JsonProperty("SignatureStatus")>
    Public Property SignatureStatus As String
    
End Class

REM - API Class : MemoryStatus
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class MemoryStatus

    <Newtonsoft.Json.JsonProperty("Event")>
    Public Property EventMemoryStatus As String
       
    <Newtonsoft.Json.JsonProperty("MemoryStatus")>
    Public Property MemoryStatus As String
    
End Class

REM - API Class : ExportStart
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class ExportStart

    <Newtonsoft.Json.JsonProperty("Event")>
    Public Property EventExportStart As String
       
    ''' <summary>
    ''' The "ExportID" and "Progress" keys appear in ExportStart, ExportProgress, ExportEndAbort and
    ''' ExportEndError alike. Within this file, ExportID is the only field those events share for
    ''' identifying an export.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("ExportID")>
    Public Property ExportID As System.UInt32
       
    ''' <summary>
    ''' Progress is unsigned, so it cannot carry a negative value, and it reads as 0 when the key is
    ''' missing.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Progress")>
    Public Property Progress As System.UInt32
       
End Class

REM - API Class : ExportProgress
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class ExportProgress

    <Newtonsoft.Json.JsonProperty("Event")>
    Public Property EventExportProgress As String
       
    <Newtonsoft.Json.JsonProperty("ExportID")>
    Public Property ExportID As System.UInt32
       
    <Newtonsoft.Json.JsonProperty("Progress")>
    Public Property Progress As System.UInt32
       
    ''' <summary>
    ''' Data64 is held as an ordinary string. Nothing in this class decodes, checks or limits it.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Data64")>
    Public Property Data64 As String
       
End Class

REM - API Class : ExportEndAbort
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class ExportEndAbort

    <Newtonsoft.Json.JsonProperty("Event")>
    Public Property EventExportEndAbort As String
       
    <Newtonsoft.Json.JsonProperty("ExportID")>
    Public Property ExportID As System.UInt32
       
    <Newtonsoft.Json.JsonProperty("Progress")>
    Public Property Progress As System.UInt32
       
    ''' <summary>
    ''' Status is the only field that ExportEndAbort adds over the progress fields. It carries no
    ''' code or description, unlike ExportEndError.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Status")>
    Public Property Status As String
       
End Class

REM - API Class : ExportEndError
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class ExportEndError

    <Newtonsoft.Json.JsonProperty("Event")>
    Public Property EventExportEndError As String
       
    <Newtonsoft.Json.JsonProperty("ExportID")>
    Public Property ExportID As System.UInt32
       
    <Newtonsoft.Json.JsonProperty("Progress")>
    Public Property Progress As System.UInt32
       
    <Newtonsoft.Json.JsonProperty("Status")>
    Public Property Status As String
       
    ''' <summary>
    ''' As in PerformSelfTestEndError, Code and Desc travel together, and Code reads as 0 when
    ''' absent.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Code")>
    Public Property Code As Integer
       
    <Newtonsoft.Json.JsonProperty("Desc")>
    Public Property Desc As String
       
End Class

REM - API Class : ExportRemoveStatus
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class ExportRemoveStatus

    <Newtonsoft.Json.JsonProperty("Event")>
    Public Property EventExportRemoveStatus As String
       
    ''' <summary>
    ''' ExportRemoveMode is kept as raw text, with no fixed set of values enforced here.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("ExportRemoveMode")>
    Public Property ExportRemoveMode As String
       
End Class

REM - API Class : RegisterClientIDRequest
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Partial Public Class RegisterClientIDRequest

    <Newtonsoft.Json.JsonProperty("Command")>
    Public Property Command As String
       
    <Newtonsoft.Json.JsonProperty("ClientID")>
    Public Property ClientID As String
       
    ''' <summary>
    ''' Password is written into the JSON exactly like the other string members, with no encoding
    ''' applied by this class.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Password")>
    Public Property Password As String
       
End Class

REM - API Class : RestoreFactorySettingsRequest
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class RestoreFactorySettingsRequest

    <Newtonsoft.Json.JsonProperty("Command")>
    Public Property Command As String
       
    ''' <summary>
    ''' Password sits in the same object as Command and is likewise serialized as-is.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Password")>
    Public Property Password As String
       
End Class

REM - API Class : RestoreFactorySettingsResponse
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class RestoreFactorySettingsResponse

    <Newtonsoft.Json.JsonProperty("Command")>
    Public Property Command As String
       
    <Newtonsoft.Json.JsonProperty("Status")>
    Public Property Status As String
       
End Class

REM - API Class : SetDefaultClientIDRequest
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class SetDefaultClientIDRequest

    <Newtonsoft.Json.JsonProperty("Command")>
    Public Property Command As String
       
    <Newtonsoft.Json.JsonProperty("ClientID")>
    Public Property ClientID As String
       
End Class

REM - API Class : SetDefaultClientIDResponse
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class SetDefaultClientIDResponse

    <Newtonsoft.Json.JsonProperty("Command")>
    Public Property Command As String
       
    <Newtonsoft.Json.JsonProperty("Status")>
    Public Property Status As String
       
End Class

REM - API Class : SetLimitsRequest
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)> _
Public Class SetLimitsRequest

    <Newtonsoft.Json.JsonProperty("Command")>
    Public Property Command As String
       
    ''' <summary>
    ''' Limits nests three child objects. For example, Memory NearFull 80.5 and Full 95, Signature
    ''' 10 and 20, and Certificate 5 and 8 serialize as
    ''' "Limits":{"Memory":{"NearFull":80.5,"Full":95.0},"Signature":{"NearFull":10,"Full":20},"Certificate":{"NearFull":5,"Full":8}}.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Limits")>
    Public Property Limits As SetLimits
       
End Class

REM - API Class : SetLimits
''' <summary>
''' Title only labels this type for schema generation. The "Limits" key in the JSON comes from the
''' JsonProperty on SetLimitsRequest, so renaming Title does not change what is sent.
''' </summary>
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn, Title:="Limits")> _
Public Class SetLimits

    ''' <summary>
    ''' A child left as Nothing is written as null under default settings rather than as an object
    ''' with zero limits.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Memory")>
    Public Property Memory As SetLimitsMemory
       
    ''' <summary>
    ''' The type is named SetLimitSignature, without the s used by its siblings. The JSON key is
    ''' still "Signature", because it comes from this attribute.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Signature")>
    Public Property Signature As SetLimitSignature
       
    <Newtonsoft.Json.JsonProperty("Certificate")>
    Public Property Certificate As SetLimitsCertificate
       
End Class

REM - API Class : SetLimitsCertificate
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn, Title:="Certificate")> _
Public Class SetLimitsCertificate

    ''' <summary>
    ''' Certificate limits are Int32 whole numbers and default to 0 on a new instance. That 0 is
    ''' sent unless the caller sets a value.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("NearFull")>
    Public Property NearFull As System.Int32
       
    <Newtonsoft.Json.JsonProperty("Full")>
    Public Property Full As System.Int32
       
End Class

REM - API Class : SetLimitSignature
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn, Title:="Signature")> _
Public Class SetLimitSignature

    ''' <summary>
    ''' Signature limits are whole numbers like the certificate limits, not the Double used for
    ''' memory.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("NearFull")>
    Public Property NearFull As System.Int32
       
    <Newtonsoft.Json.JsonProperty("Full")>
    Public Property Full As System.Int32
       
End Class

REM - API Class : SetLimitsMemory
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn, Title:="Memory")> _
Public Class SetLimitsMemory

    ''' <summary>
    ''' Memory limits are Double, so fractional values such as 80.5 survive. A whole value such as
    ''' 95 is written as 95.0.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("NearFull")>
    Public Property NearFull As Double
       
    ''' <summary>
    ''' Nothing here checks that Full is at least NearFull. Any pair of numbers is serialized
    ''' unchanged.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Full")>
    Public Property Full As Double
       
End Class
