' Declares the COM contract that late-bound clients use to drive the TSE_ operations. It is a
' dispatch-only interface with a fixed GUID and five functions. Each function returns an Integer
' and takes every argument ByRef, so an implementation can write results back into the caller's
' own variables. Nothing here enforces an order of calls; any sequencing is left to the
' implementing class.
Option Explicit On
Option Infer Off

Imports System.Runtime.InteropServices

''' <summary>
''' The GUID is the interface identity COM clients see, so changing it breaks clients registered
''' against the old value.
''' </summary>
<Guid("E4DF3890-745C-4A2A-8B76-C2BD053B418F")>
<InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
Public Interface KFZTSE_IProto

    Function TSE_Initialize(ByRef TSE_Init_Firma As Integer,
                            ByRef TSE_Init_KassenNr As Integer,
                            ByRef TSE_Init_Status As String,
                            ByRef TSE_Init_Event As String,
                            ByRef TSE_Init_Error As String) As Integer

    Function TSE_Begin_Transaction(ByRef TSE_Begin_Firma As Integer,
                                   ByRef TSE_Begin_KassenNr As Integer,
                                   ByRef TSE_Begin_TransactionNumber As Integer,
                                   ByRef TSE_Begin_SerialNumber As String,
                                   ByRef TSE_Begin_SignatureCounter As Integer,
                                   ByRef TSE_Begin_Signatur As String,
                                   ByRef TSE_Begin_LogTime As String,
                                   ByRef TSE_Begin_Event As String,
                                   ByRef TSE_Begin_Error As String) As Integer

    ''' <summary>
    ''' Unlike the other calls, this one takes no Firma or KassenNr arguments, only a single string.
    ''' </summary>
    Function TSE_Update_Transaction(ByRef CobDate As String) As Integer

    Function TSE_Finish_Transaction(ByRef TSE_Finish_Firma As Integer,
                                    ByRef TSE_Finish_KassenNr As Integer,
                                    ByRef TSE_Finish_TransactionNumber As Integer,
                                    ByRef TSE_Finish_SteuerBruttoVoll As Double,
                                    ByRef TSE_Finish_SteuerBruttoErm As Double,
                                    ByRef TSE_Finish_SteuerDurchschnVoll As Double,
                                    ByRef TSE_Finish_SteuerDurchschnErm As Double,
                                    ByRef TSE_Finish_SteuerOhne As Double,
                                    ByRef TSE_Finish_Zahlung As Double,
                                    ByRef TSE_Finish_Zahlart As String,
                                    ByRef TSE_Finish_SignatureCounter As Integer,
                                    ByRef TSE_Finish_Signatur As String,
                                    ByRef TSE_Finish_LogTime As String,
                                    ByRef TSE_Finish_Event As String,
                                    ByRef TSE_Finish_Error As String) As Integer

    ''' <summary>
    ''' Takes only an error string, whose parameter has the same name as the last parameter of
    ''' TSE_Initialize.
    ''' </summary>
    Function TSE_Close(ByRef TSE_Init_Error As String) As Integer

End Interface
