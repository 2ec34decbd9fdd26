'################################################################################
'Stand-in for the X10 ActiveHome controller and its scripting library (a COM object on
'Windows), which are not here. It is not the maker's library: it holds only what SkyEye
'Capture calls. It keeps the on/off state of each X10 module it switches, answers queries on
'that state, and reports each command it sends as received power-line traffic.
'################################################################################

Public Class ActiveHome
    ''' <summary>Power-line traffic: the action, then the module and the command.</summary>
    Public Event RecvAction(ByVal bszAction As Object, ByVal vParm1 As Object, ByVal vParm2 As Object, ByVal vParm3 As Object, ByVal vParm4 As Object, ByVal vParm5 As Object, ByVal vReserved As Object)

    Private ReadOnly moduleOn As New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' "sendplc" with "K1,on" switches module K1 on (and "K1,off" off); "queryplc" with
    ''' "K1 on" answers 1 when K1 is on and 0 when it is not.
    ''' </summary>
    Public Function SendAction(ByVal bszAction As Object, Optional ByVal bstrParam As Object = Nothing, Optional ByVal vReserved1 As Object = Nothing, Optional ByVal vReserved2 As Object = Nothing) As Object
        Dim parts() As String = CStr(bstrParam).Split(New Char() {","c, " "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim unit As String = parts(0)
        Dim command As String = parts(1).ToLowerInvariant()
        Select Case CStr(bszAction).ToLowerInvariant()
            Case "sendplc"
                moduleOn(unit) = (command = "on")
                RaiseEvent RecvAction("recvplc", unit, command, "", "", "", "")
                Return 0
            Case "queryplc"
                Dim isOn As Boolean
                moduleOn.TryGetValue(unit, isOn)
                Return If(isOn = (command = "on"), 1, 0)
        End Select
        Throw New ArgumentException("Unknown action " & CStr(bszAction))
    End Function
End Class
