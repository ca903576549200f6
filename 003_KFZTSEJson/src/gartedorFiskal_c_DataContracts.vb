' Defines the JSON shapes exchanged as Newtonsoft.Json messages: requests that carry only a
' Command, responses that echo Command and Status next to a nested payload, and event messages
' keyed by "Event". Response classes are built from the smaller classes here, for example
' GetDeviceStatusResponse holds Memory, StartedTransactions and StatusParameters,
' GetLimitsResponse holds GetLimits, and GetServiceInfoResponse holds ServiceInfo. Every class
' uses MemberSerialization.OptIn, so only properties marked with JsonProperty are read or written.
' The classes hold no logic: values are stored exactly as received, and no property is computed
' from another.
Imports System.ComponentModel
Imports Newtonsoft.Json
''' <summary>
''' OptIn means a property added here without a JsonProperty attribute is silently skipped in both
''' directions, so new members need the attribute to reach the wire.
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class Memory
    ''' <summary>
    ''' Capacity, Free and FreePercentage are stored independently; with Capacity 1000 and Free 250
    ''' the class keeps whatever FreePercentage the sender supplied and never works out 25 itself.
    ''' </summary>
    Private _Capacity As Double
<JsonProperty("Capacity")>
Public Property Capacity() As Double
        Get
            Return _Capacity
        End Get
        Set(value As Double)
            _Capacity = value
        End Set
    End Property

    Private _Free As Double
<JsonProperty("Free")>
Public Property Free() As Double
            Get
                Return _Free
            End Get
            Set(value As Double)
                _Free = value
            End Set
        End Property

    ''' <summary>
    ''' A missing "FreePercentage" key leaves 0.0, which cannot be told apart from a reported value
    ''' of zero.
    ''' </summary>
    Private _FreePercentage As Double
<JsonProperty("FreePercentage")>
Public Property FreePercentage() As Double
            Get
                Return _FreePercentage
            End Get
            Set(value As Double)
                _FreePercentage = value
            End Set
        End Property
End Class

''' <summary>
''' Nested under the "StartedTransactions" key of GetDeviceStatusResponse, as an object rather than
''' a number.
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class StartedTransactions
    Private _ClientID As String
<JsonProperty("ClientID")>
Public Property ClientID() As String
        Get
            Return _ClientID
        End Get
        Set(value As String)
            _ClientID = value
        End Set
    End Property

    ''' <summary>
    ''' Left as Nothing when the key is absent, so callers that loop over it should check for
    ''' Nothing before reading the array's own length.
    ''' </summary>
    Private _Transactions() As Integer
<JsonProperty("Transactions")>
Public Property Transactions() As Integer()
        Get
            Return _Transactions
        End Get
        Set(value As Integer())
            _Transactions = value
        End Set
    End Property

    ''' <summary>
    ''' Taken from the JSON as is; nothing here keeps it equal to the number of entries in
    ''' Transactions, so code that needs the real count should look at the array.
    ''' </summary>
    Private _Length As Integer
<JsonProperty("Length")>
Public Property Length() As Integer
        Get
            Return _Length
        End Get
        Set(value As Integer)
            _Length = value
        End Set
    End Property
End Class

''' <summary>
''' Title only labels the type for JSON schema output; the key this object is read from comes from
''' the JsonProperty on GetDeviceStatusResponse.Parameters.
''' </summary>
<JsonObject(MemberSerialization.OptIn, Title:="Parameters")>
Public Class StatusParameters

    ''' <summary>
    ''' Integer fields fail deserialization with an exception when the JSON number lies outside the
    ''' Int32 range, and default to 0 when the key is missing.
    ''' </summary>
    Private _CurrentNumberOfOpenTransactions As Integer
<JsonProperty("CurrentNumberOfOpenTransactions")>
Public Property CurrentNumberOfOpenTransactions() As Integer
        Get
            Return _CurrentNumberOfOpenTransactions
        End Get
        Set(value As Integer)
            _CurrentNumberOfOpenTransactions = value
        End Set
    End Property

    ''' <summary>
    ''' Shares its JSON key name with the StartedTransactions object on GetDeviceStatusResponse, but
    ''' here it is a plain number; the two are told apart only by nesting level.
    ''' </summary>
    Private _StartedTransactions As Integer
<JsonProperty("StartedTransactions")>
Public Property StartedTransactions() As Integer
            Get
                Return _StartedTransactions
            End Get
            Set(value As Integer)
                _StartedTransactions = value
            End Set
        End Property

    Private _CurrentNumberOfClients As Integer
<JsonProperty("CurrentNumberOfClients")>
Public Property CurrentNumberOfClients() As Integer
            Get
                Return _CurrentNumberOfClients
            End Get
            Set(value As Integer)
                _CurrentNumberOfClients = value
            End Set
        End Property

    Private _TimeUntilNextSelfTest As Integer
<JsonProperty("TimeUntilNextSelfTest")>
Public Property TimeUntilNextSelfTest() As Integer
            Get
                Return _TimeUntilNextSelfTest
            End Get
            Set(value As Integer)
                _TimeUntilNextSelfTest = value
            End Set
        End Property

    Private _RemainingSignatures As Integer
<JsonProperty("RemainingSignatures")>
Public Property RemainingSignatures() As Integer
            Get
                Return _RemainingSignatures
            End Get
            Set(value As Integer)
                _RemainingSignatures = value
            End Set
        End Property

    Private _SignatureAlgorithm As String
<JsonProperty("SignatureAlgorithm")>
Public Property SignatureAlgorithm() As String
            Get
                Return _SignatureAlgorithm
            End Get
            Set(value As String)
                _SignatureAlgorithm = value
            End Set
        End Property

    Private _CryptoInfo As String
<JsonProperty("CryptoInfo")>
Public Property CryptoInfo() As String
            Get
                Return _CryptoInfo
            End Get
            Set(value As String)
                _CryptoInfo = value
            End Set
        End Property

    ''' <summary>
    ''' A missing key deserializes as False.
    ''' </summary>
    Private _DevelopmentTSE As Boolean
<JsonProperty("DevelopmentTSE")>
Public Property DevelopmentTSE() As Boolean
            Get
                Return _DevelopmentTSE
            End Get
            Set(value As Boolean)
                _DevelopmentTSE = value
            End Set
        End Property

    Private _TSEDescription As String
<JsonProperty("TSEDescription")>
Public Property TSEDescription() As String
            Get
                Return _TSEDescription
            End Get
            Set(value As String)
                _TSEDescription = value
            End Set
        End Property

    ''' <summary>
    ''' Parsed by Newtonsoft from a JSON date string; if the key is absent the value stays
    ''' Date.MinValue instead of Nothing, so an unset date has to be checked against that value.
    ''' </summary>
    Private _CertificateDate As Date
<JsonProperty("CertificateDate")>
Public Property CertificateDate() As Date
            Get
                Return _CertificateDate
            End Get
            Set(value As Date)
                _CertificateDate = value
            End Set
        End Property

    ''' <summary>
    ''' Stored as Integer, so a negative count is accepted as is and a count above 2147483647 makes
    ''' deserialization throw.
    ''' </summary>
    Private _RemainingCertificateSeconds As Integer
<JsonProperty("RemainingCertificateSeconds")>
Public Property RemainingCertificateSeconds() As Integer
            Get
                Return _RemainingCertificateSeconds
            End Get
            Set(value As Integer)
                _RemainingCertificateSeconds = value
            End Set
        End Property

End Class

<JsonObject(MemberSerialization.OptIn)>
Partial Public Class GetDeviceStatusResponse
    ''' <summary>
    ''' Top-level device status reply. Command and Status are echoed strings, while the nested
    ''' objects below are each Nothing if the reply leaves out their key, so callers should test
    ''' them before reaching into them.
    ''' </summary>
    Private _Command As String
<JsonProperty("Command")>
Public Property Command() As String
        Get
            Return _Command
        End Get
        Set(value As String)
            _Command = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a raw string; no enum mapping is done, so comparisons depend on the exact text the
    ''' other side sends.
    ''' </summary>
    Private _Status As String
<JsonProperty("Status")>
Public Property Status() As String
            Get
                Return _Status
            End Get
            Set(value As String)
                _Status = value
            End Set
        End Property


    Private _DeviceStatus As String
<JsonProperty("DeviceStatus")>
Public Property DeviceStatus() As String
            Get
                Return _DeviceStatus
            End Get
            Set(value As String)
                _DeviceStatus = value
            End Set
        End Property


    Private _FillStatus As String
<JsonProperty("FillStatus")>
Public Property FillStatus() As String
            Get
                Return _FillStatus
            End Get
            Set(value As String)
                _FillStatus = value
            End Set
        End Property


    Private _ExportRemoveStatus As String
<JsonProperty("ExportRemoveStatus")>
Public Property ExportRemoveStatus() As String
            Get
                Return _ExportRemoveStatus
            End Get
            Set(value As String)
                _ExportRemoveStatus = value
            End Set
        End Property


    Private _MFC As MFC
<JsonProperty("MFC")>
Public Property MFC() As MFC
            Get
                Return _MFC
            End Get
            Set(value As MFC)
                _MFC = value
            End Set
        End Property

    ''' <summary>
    ''' The property type shares the name Memory with the property itself, which VB allows; inside
    ''' this class a bare Memory refers to the property.
    ''' </summary>
    Private _Memory As Memory
<JsonProperty("Memory")>
Public Property Memory() As Memory
            Get
                Return _Memory
            End Get
            Set(value As Memory)
                _Memory = value
            End Set
        End Property


    Private _StartedTransactions As StartedTransactions
<JsonProperty("StartedTransactions")>
Public Property StartedTransactions() As StartedTransactions
            Get
                Return _StartedTransactions
            End Get
            Set(value As StartedTransactions)
                _StartedTransactions = value
            End Set
        End Property

    ''' <summary>
    ''' Holds several IDs as an array, unlike the single ClientID on StartedTransactions; a JSON
    ''' null or a missing key leaves it as Nothing.
    ''' </summary>
    Private _ClientIDs() As String
<JsonProperty("ClientIDs")>
Public Property ClientIDs() As String()
        Get
            Return _ClientIDs
        End Get
        Set(value As String())
            _ClientIDs = value
        End Set
    End Property

    ''' <summary>
    ''' Filled from the "Parameters" key into a StatusParameters instance.
    ''' </summary>
    Private _Parameters As StatusParameters
<JsonProperty("Parameters")>
Public Property Parameters() As StatusParameters
            Get
                Return _Parameters
            End Get
            Set(value As StatusParameters)
                _Parameters = value
            End Set
        End Property
End Class

''' <summary>
''' With default serializer settings an unset Command is written as "Command": null rather than
''' being left out, so it should be set before the request is sent.
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class GetLimitsRequest
    Private _Command As String
<JsonProperty("Command")>
Public Property Command() As String
        Get
            Return _Command
        End Get
        Set(value As String)
            _Command = value
        End Set
    End Property
End Class

''' <summary>
''' Title names the schema; on the wire this object sits under the "Memory" key of GetLimits. Its
''' limits are Double, unlike the UInteger limits for signatures and certificates.
''' </summary>
<JsonObject(MemberSerialization.OptIn, Title:="Memory")>
Public Class GetLimitsMemory
    Private _NearFull As Double
<JsonProperty("NearFull")>
Public Property NearFull() As Double
        Get
            Return _NearFull
        End Get
        Set(value As Double)
            _NearFull = value
        End Set
    End Property

    Private _Full As Double
<JsonProperty("Full")>
Public Property Full() As Double
            Get
                Return _Full
            End Get
            Set(value As Double)
                _Full = value
            End Set
        End Property
End Class

<JsonObject(MemberSerialization.OptIn, Title:="Signature")>
Public Class GetLimitSignature
    ''' <summary>
    ''' UInteger cannot hold a negative number, so a negative JSON value makes deserialization throw
    ''' rather than producing a wrapped value.
    ''' </summary>
    Private _NearFull As UInteger
<JsonProperty("NearFull")>
Public Property NearFull() As UInteger
        Get
            Return _NearFull
        End Get
        Set(value As UInteger)
            _NearFull = value
        End Set
    End Property

    Private _Full As UInteger
<JsonProperty("Full")>
Public Property Full() As UInteger
            Get
                Return _Full
            End Get
            Set(value As UInteger)
                _Full = value
            End Set
        End Property
End Class

<JsonObject(MemberSerialization.OptIn, Title:="Certificate")>
Public Class GetLimitsCertificate
    ''' <summary>
    ''' Same unsigned rule as the signature limits: 0 when the key is absent, an exception when the
    ''' sent value is negative.
    ''' </summary>
    Private _NearFull As UInteger
<JsonProperty("NearFull")>
Public Property NearFull() As UInteger
        Get
            Return _NearFull
        End Get
        Set(value As UInteger)
            _NearFull = value
        End Set
    End Property

    Private _Full As UInteger
<JsonProperty("Full")>
Public Property Full() As UInteger
            Get
                Return _Full
            End Get
            Set(value As UInteger)
                _Full = value
            End Set
        End Property
End Class

''' <summary>
''' Groups the three limit sets; each of Memory, Signature and Certificate is Nothing when its key
''' is missing from the reply.
''' </summary>
<JsonObject(MemberSerialization.OptIn, Title:="Limits")>
Public Class GetLimits
    Private _Memory As GetLimitsMemory
<JsonProperty("Memory")>
Public Property Memory() As GetLimitsMemory
        Get
            Return _Memory
        End Get
        Set(value As GetLimitsMemory)
            _Memory = value
        End Set
    End Property


    Private _Signature As GetLimitSignature
<JsonProperty("Signature")>
Public Property Signature() As GetLimitSignature
            Get
                Return _Signature
            End Get
            Set(value As GetLimitSignature)
                _Signature = value
            End Set
        End Property

    Private _Certificate As GetLimitsCertificate
<JsonProperty("Certificate")>
Public Property Certificate() As GetLimitsCertificate
            Get
                Return _Certificate
            End Get
            Set(value As GetLimitsCertificate)
                _Certificate = value
            End Set
        End Property
End Class

''' <summary>
''' Reply to GetLimitsRequest; the actual figures are reached through Limits, then Memory, Signature
''' or Certificate.
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class GetLimitsResponse
    Private _Command As String
<JsonProperty("Command")>
Public Property Command() As String
        Get
            Return _Command
        End Get
        Set(value As String)
            _Command = value
        End Set
    End Property

    Private _Status As String
<JsonProperty("Status")>
Public Property Status() As String
            Get
                Return _Status
            End Get
            Set(value As String)
                _Status = value
            End Set
        End Property

    Private _Limits As GetLimits
<JsonProperty("Limits")>
Public Property Limits() As GetLimits
            Get
                Return _Limits
            End Get
            Set(value As GetLimits)
                _Limits = value
            End Set
        End Property
End Class

''' <summary>
''' Carries only the command name; an unset Command follows the same null rule as GetLimitsRequest.
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class GetServiceInfoRequest
    Private _Command As String
<JsonProperty("Command")>
Public Property Command() As String
        Get
            Return _Command
        End Get
        Set(value As String)
            _Command = value
        End Set
    End Property
End Class

''' <summary>
''' The four version parts are UInteger, so each must be a non-negative JSON number.
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class ServiceInfo
    Private _MajorVersion As UInteger
<JsonProperty("MajorVersion")>
Public Property MajorVersion() As UInteger
        Get
            Return _MajorVersion
        End Get
        Set(value As UInteger)
            _MajorVersion = value
        End Set
    End Property

    Private _MinorVersion As UInteger
<JsonProperty("MinorVersion")>
Public Property MinorVersion() As UInteger
            Get
                Return _MinorVersion
            End Get
            Set(value As UInteger)
                _MinorVersion = value
            End Set
        End Property

    Private _Revision As UInteger
<JsonProperty("Revision")>
Public Property Revision() As UInteger
            Get
                Return _Revision
            End Get
            Set(value As UInteger)
                _Revision = value
            End Set
        End Property

    Private _Build As UInteger
<JsonProperty("Build")>
Public Property Build() As UInteger
            Get
                Return _Build
            End Get
            Set(value As UInteger)
                _Build = value
            End Set
        End Property

    ''' <summary>
    ''' Kept as a string with no date parsing, so any text format the sender uses passes through
    ''' unchanged and is never checked.
    ''' </summary>
    Private _ServiceDate As String
<JsonProperty("ServiceDate")>
Public Property ServiceDate() As String
            Get
                Return _ServiceDate
            End Get
            Set(value As String)
                _ServiceDate = value
            End Set
        End Property

    Private _GitHash As String
<JsonProperty("GitHash")>
Public Property GitHash() As String
            Get
                Return _GitHash
            End Get
            Set(value As String)
                _GitHash = value
            End Set
        End Property
End Class

<JsonObject(MemberSerialization.OptIn)>
Public Class GetServiceInfoResponse
    Private _Command As String
<JsonProperty("Command")>
Public Property Command() As String
        Get
            Return _Command
        End Get
        Set(value As String)
            _Command = value
        End Set
    End Property

    Private _Status As String
<JsonProperty("Status")>
Public Property Status() As String
            Get
                Return _Status
            End Get
            Set(value As String)
                _Status = value
            End Set
        End Property

    Private _ServiceInfo As ServiceInfo
<JsonProperty("ServiceInfo")>
Public Property ServiceInfo() As ServiceInfo
            Get
                Return _ServiceInfo
            End Get
            Set(value As ServiceInfo)
                _ServiceInfo = value
            End Set
        End Property

    ''' <summary>
    ''' Nothing when the key is absent; an empty JSON array gives a zero-length array instead, and
    ''' callers should handle both cases.
    ''' </summary>
    Private _SupportedCommands() As String
<JsonProperty("SupportedCommands")>
Public Property SupportedCommands() As String()
        Get
            Return _SupportedCommands
        End Get
        Set(value As String())
            _SupportedCommands = value
        End Set
    End Property
End Class

<JsonObject(MemberSerialization.OptIn)>
Partial Public Class InitializeTSERequest
    ''' <summary>
    ''' Every property, Password included, is written into the JSON text as an ordinary string value
    ''' whenever this request is serialized.
    ''' </summary>
    Private _Command As String
<JsonProperty("Command")>
Public Property Command() As String
        Get
            Return _Command
        End Get
        Set(value As String)
            _Command = value
        End Set
    End Property

    Private _Description As String
<JsonProperty("Description")>
Public Property Description() As String
            Get
                Return _Description
            End Get
            Set(value As String)
                _Description = value
            End Set
        End Property

    Private _Password As String
<JsonProperty("Password")>
Public Property Password() As String
            Get
                Return _Password
            End Get
            Set(value As String)
                _Password = value
            End Set
        End Property
End Class


''' <summary>
''' The JSON key "Event" maps to a property with a different VB name; renaming the property leaves
''' the wire format unchanged because the key is fixed by the attribute.
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class CertificateStatus
    Private _EventCertificateStatus As String
<JsonProperty("Event")>
Public Property EventCertificateStatus() As String
        Get
            Return _EventCertificateStatus
        End Get
        Set(value As String)
            _EventCertificateStatus = value
        End Set
    End Property

    ''' <summary>
    ''' A plain string, with no check against a set of allowed values.
    ''' </summary>
    Private _CertificateStatus As String
<JsonProperty("CertificateStatus")>
Public Property CertificateStatus() As String
            Get
                Return _CertificateStatus
            End Get
            Set(value As String)
                _CertificateStatus = value
            End Set
        End Property

End Class

''' <summary>
''' Shares its class name with the DeviceStatus string property on GetDeviceStatusResponse; the two
''' are unrelated types that carry different JSON shapes.
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class DeviceStatus
    Private _EventDeviceStatus As String
<JsonProperty("Event")>
Public Property EventDeviceStatus() As String
        Get
            Return _EventDeviceStatus
        End Get
        Set(value As String)
            _EventDeviceStatus = value
        End Set
    End Property

    Private _DeviceStatus As String
<JsonProperty("DeviceStatus")>
Public Property DeviceStatus() As String
            Get
                Return _DeviceStatus
            End Get
            Set(value As String)
                _DeviceStatus = value
            End Set
        End Property

End Class

''' <summary>
''' Its "Event" value is stored in a property named EventDeviceStatus, the same property name
''' DeviceStatus uses, so code that reads both events by property name must take care to use the
''' right class.
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class ExportDataStatus
    Private _EventDeviceStatus As String
<JsonProperty("Event")>
Public Property EventDeviceStatus() As String
        Get
            Return _EventDeviceStatus
        End Get
        Set(value As String)
            _EventDeviceStatus = value
        End Set
    End Property

    Private _ExportDataStatus As String
<JsonProperty("ExportDataStatus")>
Public Property ExportDataStatus() As String
            Get
                Return _ExportDataStatus
            End Get
            Set(value As String)
                _ExportDataStatus = value
            End Set
        End Property

End Class

''' <summary>
''' Export completion event carrying the export's ID, a Progress figure and a Status string next to
''' the "Event" key.
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class ExportEndOK
    Private _EventExportEndOK As String
<JsonProperty("Event")>
Public Property EventExportEndOK() As String
        Get
            Return _EventExportEndOK
        End Get
        Set(value As String)
            _EventExportEndOK = value
        End Set
    End Property

    Private _ExportID As UInteger
<JsonProperty("ExportID")>
Public Property ExportID() As UInteger
            Get
                Return _ExportID
            End Get
            Set(value As UInteger)
                _ExportID = value
            End Set
        End Property

    ''' <summary>
    ''' UInteger, so a negative Progress in the JSON fails deserialization; a missing key reads as
    ''' 0, the same as a reported zero.
    ''' </summary>
    Private _Progress As UInteger
<JsonProperty("Progress")>
Public Property Progress() As UInteger
            Get
                Return _Progress
            End Get
            Set(value As UInteger)
                _Progress = value
            End Set
        End Property

    Private _Status As String
<JsonProperty("Status")>
Public Property Status() As String
            Get
                Return _Status
            End Get
            Set(value As String)
                _Status = value
            End Set
        End Property

End Class
