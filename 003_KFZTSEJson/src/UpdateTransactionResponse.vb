Imports System
Imports Newtonsoft.Json

''' <summary>
''' UpdateTransaction 
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class UpdateTransactionResponse

  ''' <remarks>immer "UpdateTransaction"</remarks>
  <JsonProperty("Command")>
  Public Property Command As String

  ''' <remarks>immer "OK" </remarks>
  <JsonProperty("Status")>
  Public Property Status As String

  ''' <summary>
  ''' Irgendein Wert z.B. Anzahl der SignatureOperationen oder irgendein anderer Counter.
  ''' Ein Anstieg bei jedem Signaturvorgang muss nicht garantiert werden. Ein Anstieg muss aber beim Backup der Firma
  ''' Backup muss nachweisen, dass die Signatur alt [99999] ist und neue Sig [2 5 634576]. 
  ''' Wenn es weniger geworden wäre, würde das eine Manipulation bedeuten
  ''' </summary>
  <JsonProperty("SignatureCounter")>
  Public Property SignatureCounter As Integer

  ''' <summary>
  ''' As in StartTransactionResponse, an absent Signature stays Nothing, while a missing
  ''' SignatureCounter reads as 0 and cannot be told apart from a real zero.
  ''' </summary>
  <JsonProperty("Signature")>
  Public Property Signature As String

  ''' <summary>
  ''' LogTime stays a String; no parsing happens here.
  ''' </summary>
  <JsonProperty("LogTime")>
  Public Property LogTime As String
End Class
