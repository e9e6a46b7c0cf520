' STAND-IN for the OpenDmx module, the driver of the USB DMX512 interface (device 0) that the
' console sends its universe through. This machine has no such device, so this plain stand-in
' lets the console run: Init opens a pretend device, Error_String then reads "SENDING DMX", and
' each frame that Set_DMX is given is written to DMX<n>.txt beside the program, one line of the
' 512 levels, slot 1 first, where a person can read what the interface would send.
Namespace DMXLibrary

    Public Module OpenDmx

        Private Opened As Boolean
        Private LastFrame As String

        Public Sub Initialize()
            LastFrame = Nothing
        End Sub

        Public Sub Init(ByVal Device As Integer)
            Opened = True
        End Sub

        Public Sub Init_All()
            Init(0)
        End Sub

        Public Function Error_String(ByVal Device As Integer) As String
            If Opened Then Return "SENDING DMX"
            Return "DMX DEVICE NOT OPEN"
        End Function

        ''' <summary>
        ''' Takes the levels as device Device's frame. The file is only rewritten when the frame
        ''' changes, since the console resends the same frame every millisecond.
        ''' </summary>
        Public Sub Set_DMX(ByVal Device As Integer, ByVal Levels() As Byte)
            If Not Opened Then Exit Sub
            Dim Frame As String = String.Join(" ", Levels)
            If Frame = LastFrame Then Exit Sub
            System.IO.File.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & "DMX" & Device & ".txt", Frame & Environment.NewLine)
            LastFrame = Frame
        End Sub

        Public Sub Done_All()
            Opened = False
        End Sub

        ' Init starts no thread here, so there is nothing to stop.
        Public Sub Stop_Threads()
        End Sub

    End Module

End Namespace
