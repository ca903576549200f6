Imports System
Imports Newtonsoft.Json

''' <summary>
''' StartTransaction
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Partial Public Class StartTransactionRequest

  ''' <remarks>immer "StartTransaction"</remarks>
  <JsonProperty("Command")>
  Public Property Command As String

  ''' <summary>
  ''' UserID oder Print-Client-ID, um zu identfizieren, wer startTransaction aufgerufen hat. 
  ''' Optional; max. 300 Zeichen
  ''' </summary>
  <JsonProperty("ClientID")>
  Public Property ClientID As String

  ''' <summary>
  ''' Energiebedarf eines Prozesses oder Blockheizkraftwerk oder Sockelsteuerung A/B: 
  ''' Da die Energieverbrauchsdaten besonders sensibel sind, können diese Verbrauchsdaten dazu
  ''' führen, dass das Lebensverhalten einer natürlichen Person erkennbar wird viii. Daher sollten sich die Verbrauchsdaten aggregiert, d.h. auf Tagesbasis keine Rückschlüsse auf die Daten einer natürlichen Person zulassen. 
  ''' Tagesabgabe von Energiemengen aus einer Tankstelle (z.B. Treibstoff oder Strom)„pro-TageinZapfsäule“:
  ''' Diese Daten werden wohl meistens nicht den Rückschluss auf bestimmte Verkaufstransaktionen einer bestimmten natürlichen Person zulassen. Daher sollen uns diese Daten unbeschränkt geliefert und gespeichert werden.
  ''' Einsatz von Hilfsstoffen: z.B. die Menge von Waschmittel, Reinigungsmittel in einem Prozess: Diese Daten sollen grds. unbeschränkt gespeichert werden. 
  ''' 
  ''' bezogene Energiemenge, seit Inbetriebnahme des Zählers     kWHxxxxx
  ''' bezogene Energiemenge, seit letzter Abrechnung             kWHxxxxx
  ''' bezogene Energiemenge, aktueller Monat kWH                 kWHxxxxx
  ''' bezogene Energiemenge, vorheriger Monat kWH                kWHxxxxx
  ''' 
  ''' verbrauchter Treibstoff, seit Inbetriebnahme des Zählers   Dxxxxxx
  ''' verbrauchter Treibstoff, seit letzter Abrechnung           D xxxxxx
  ''' verbrauchter Treibstoff aktueller Monat                    D xxxxxx
  ''' verbrauchter Treibstoff, vorheriger Monat                  D xxxxxx
  ''' 
  ''' Waschmittel, seit Inbetriebnahme des Zählers               WM xxxxxx
  ''' Waschmittel, seit letzter Abrechnung                       WM xxxxxx
  ''' Waschmittel aktueller Monat                                WM xxxxxx
  ''' Waschmittel, vorheriger Monat                              WM xxxxxx
  ''' 
  ''' </summary>
  <JsonProperty("Typ")>
  Public Property Typ As String
  ''' <summary>
  ''' Data is sent exactly as assigned under the JSON name "Data", and nothing here checks its
  ''' length, its format or whether it fits Typ. Because the class uses MemberSerialization.OptIn,
  ''' only members with a JsonProperty attribute are written or read. Removing the attribute drops
  ''' the field silently instead of failing. Renaming the property is harmless, but changing the
  ''' attribute string changes the message.
  ''' </summary>
  <JsonProperty("Data")>
  Public Property Data As String
  ''' <remarks>immer "&lt;PASSWORD&gt;"</remarks>
  <JsonProperty("Password")>
  Public Property Password As String
End Class
