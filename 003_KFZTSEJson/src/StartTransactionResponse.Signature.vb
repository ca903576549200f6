''' <summary>
''' StartTransaction
''' </summary>
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)>
Partial Public Class StartTransactionResponse
  ''' <summary>
  ''' Nummer der TransactionNummer´,die bei jedem StartTransaction randomisiert und endlich an die Anwendung übergeben wird. Maximale Verwendung innerhalb von 24 Stunden.
  ''' </summary>
  <Newtonsoft.Json.JsonProperty("TransactionNumber")>
  Public Property TransactionNumber As Integer

  ''' <summary>
  ''' zehnstellige Serial Number der HSM/TSE; einmal angelegt; nicht änderbar; muss bei der Muster-TSE "1000100056" sein. 
  ''' </summary>
  <Newtonsoft.Json.JsonProperty("SerialNumber")>
  Public Property SerialNumber As String
  ''' <summary>
  ''' Ggf. Anzahl der SignatureOperationen oder irgendein anderer Counter.
  ''' Ein Anstieg bei jedem Signaturvorgang muss nicht garantiert werden. Ein Anstieg muss aber beim Backup der Firma
  ''' Backup muss nachweisen, dass die Signature alt [99999] ist und neue Sig [2 5 634576]. 
  ''' Wenn es weniger geworden wäre, würde das eine Manipulation bedeuten
  ''' </summary>
  <Newtonsoft.Json.JsonProperty("SignatureCounter")>
  Public Property SignatureCounter As Integer

  ''' <summary>
  ''' Signature is kept as the returned string, and nothing here verifies it. If the response lacks
  ''' this property it stays Nothing, whereas the Integer fields TransactionNumber and
  ''' SignatureCounter fall back to 0.
  ''' </summary>
  <Newtonsoft.Json.JsonProperty("Signature")>
  Public Property Signature As String

  ''' <summary>
  ''' LogTime is typed as String, so callers must parse it themselves.
  ''' </summary>
  <Newtonsoft.Json.JsonProperty("LogTime")>
  Public Property LogTime As String
End Class
