' Stands in for the SHP8 interface card (a device) on its network link: a console around Card
' that prints what the card receives and sends and lets a user set its inputs.
Module Program
    Sub Main(ByVal args As String())
        If args.Length < 4 Then
            Console.WriteLine("SHP8Card <kaart IP> <dataport> <server IP> <server poort> [extra kaart adressen 2-15, bv. 2,3]")
            Environment.Exit(1)
        End If
        Dim card As New Card(args(0), CInt(args(1)), args(2), CInt(args(3)))
        If args.Length > 4 Then
            For Each a As String In args(4).Split(","c)
                card.Present = card.Present Or (1 << CInt(a))
            Next
        End If
        AddHandler card.Log, Sub(t) Console.WriteLine(Format(Now, "HH:mm:ss") & "  " & t)
        card.Start()
        Console.WriteLine("in <1-11> 1|0 (ingang 1-9, microfoon 10-11), kaart <2-15> 1|0, status, stop")
        Do
            Dim line As String = Console.ReadLine()
            If line Is Nothing OrElse line.Trim = "stop" Then Exit Do
            Dim w As String() = line.Trim.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            Try
                If w.Length = 3 AndAlso w(0) = "in" Then card.SetInput(CInt(w(1)), w(2) = "1")
                If w.Length = 3 AndAlso w(0) = "kaart" Then
                    If w(2) = "1" Then card.Present = card.Present Or (1 << CInt(w(1))) Else card.Present = card.Present And Not (1 << CInt(w(1)))
                    card.ReportStatus()
                End If
                If w.Length = 1 AndAlso w(0) = "status" Then
                    For a As Integer = 0 To 15
                        If (card.Present And (1 << a)) <> 0 Then Console.WriteLine("adres " & a.ToString("00") & " relais: " & card.RelayList(a))
                    Next
                    Console.WriteLine("ingangen " & Convert.ToString(card.Inputs, 2).PadLeft(11, "0"c) & ", audiobron " & card.Source.ToString("X2") & ", leds " & card.Leds.ToString("X2") & ", bezet-leds " & card.BusyLeds & ", knipper " & card.BlinkLed & ", geluid " & card.Sound)
                End If
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        Loop
        card.Stop()
    End Sub
End Module
