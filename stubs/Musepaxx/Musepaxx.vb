' Stand-in for the Musepaxx transcoder, an outside program that can't be had here.
' Started as "Musepaxx <input> <output>" from the folder that holds Musepaxx.cfg, it runs the
' decoder on the input and pipes its standard output into the encoder, which writes the output.
Module Musepaxx

    Function Main(ByVal args As String()) As Integer
        Dim cfg As New Dictionary(Of String, String)
        For Each line As String In File.ReadAllLines("Musepaxx.cfg")
            Dim i As Integer = line.IndexOf(" = ")
            If i > 0 Then cfg(line.Substring(0, i)) = line.Substring(i + 3)
        Next
        Dim decoderInfo As New ProcessStartInfo(cfg("decoder_location"), cfg("decoder_settings") & " """ & args(0) & """")
        decoderInfo.UseShellExecute = False
        decoderInfo.RedirectStandardOutput = True
        Dim encoderInfo As New ProcessStartInfo(cfg("encoder_location"), cfg("encoder_settings") & " """ & args(1) & """")
        encoderInfo.UseShellExecute = False
        encoderInfo.RedirectStandardInput = True
        Dim decoder As Process = Process.Start(decoderInfo)
        Dim encoder As Process = Process.Start(encoderInfo)
        decoder.StandardOutput.BaseStream.CopyTo(encoder.StandardInput.BaseStream)
        encoder.StandardInput.Close()
        decoder.WaitForExit()
        encoder.WaitForExit()
        Return If(decoder.ExitCode = 0 AndAlso encoder.ExitCode = 0, 0, 1)
    End Function

End Module
