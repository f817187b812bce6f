''' <summary>
''' Closes the message box (or any other modal window) that the code under test shows and gives
''' its caption.
''' </summary>
Module TestHelpers
    ''' <summary>
    ''' The action runs on the test thread; a modal window pumps its own message loop, so the timer
    ''' still ticks every 100 ms while it is open, and the handler closes the first modal form it
    ''' finds, which lets the action go on.
    ''' </summary>
    Function MessageCaption(action As Action) As String
        ' Stays Nothing when no modal window appears before the action returns.
        Dim caption As String = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    If f.Modal Then
                        caption = f.Text
                        f.Close()
                        Exit For
                    End If
                Next
            End Sub
        t.Start()
        action()
        t.Stop()
        Return caption
    End Function

    Function NewFolder() As String
        ' The "N" format gives the GUID's 32 hex digits without dashes, so each call makes a new
        ' folder under the temp path.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "cdb" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Return dir
    End Function

    Sub WriteBridge(dir As String)
        IO.File.WriteAllText(IO.Path.Combine(dir, "Bridge_Geometry.csv"),
            "line;section;xcoord;htop;hbot;bw;NEdexc;support;" & vbLf &
            "1;1;0,0;1200,0;1100,0;3000,0;0,0;J;" & vbLf &
            "1;2;5,0;1200,0;1100,0;3000,0;0,0;N;" & vbLf &
            "1;3;10,0;1200,0;1100,0;3000,0;0,0;J;" & vbLf &
            "2;1;0,0;900,0;800,0;2000,0;0,0;J;" & vbLf &
            "2;2;4,5;900,0;800,0;2000,0;0,0;N;" & vbLf &
            "2;3;9,0;900,0;800,0;2000,0;0,0;J;" & vbLf)
        Dim forces As String = "line;section;NEd_min;MEd_min;VEd_min;NEd_max;MEd_max;VEd_max" & vbLf
        For i As Integer = 0 To 5
            forces &= String.Format("{0};{1};-1{2},5;-2{2}0;-3{2};1{2};3{2}0;6{2}", i \ 3 + 1, i Mod 3 + 1, i) & vbLf
        Next
        For Each name As String In {"ULSBending", "SLSCrackWidth", "SLSCrackControl"}
            IO.File.WriteAllText(IO.Path.Combine(dir, "Bridge_" & name & ".csv"), forces)
        Next
        Dim shear As String = "line;section;NEd_min;MEd_min;VEd_min;VpEd_min;NEd_max;MEd_max;VEd_max;VpEd_max" & vbLf
        For i As Integer = 0 To 5
            shear &= String.Format("{0};{1};-1;-2;-30{2};-4;5;6;20{2};8", i \ 3 + 1, i Mod 3 + 1, i) & vbLf
        Next
        IO.File.WriteAllText(IO.Path.Combine(dir, "Bridge_ULSShear.csv"), shear)
    End Sub

    Function ReadInput(path As String) As Input
        Using r As New IO.StreamReader(path)
            Return CType(New Xml.Serialization.XmlSerializer(GetType(Input)).Deserialize(r), Input)
        End Using
    End Function
End Module
