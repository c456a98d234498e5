''' <summary>
''' Reads the phone number, address filter and info text from the semicolon-separated command line
''' into the main form and dials at once. MakeCall, also run by the form's repeat button, picks the
''' first TAPI address whose name contains the filter and places an outgoing call from it. Start and
''' Ende are module-wide cursors that each ParameterAuslesen run resets.
''' </summary>
Module TAPI_Ausgehend

    Private Telefonnummer As String
    Private InfoTelefonie As String
    Private Start As Double
    Private Ende As Double

    'Programmversion
    Const VersionProgramm As String = "copyright OBRORIO© 2014 Version 1.1.01"


    Public Sub ParameterAuslesen()

        Hauptmaske.T_Versionsnummer.Text = VersionProgramm

        ' A field is taken only if a semicolon follows it: "0301234;Line;Info;" gives number
        ' "0301234", filter "Line" and info "Info", while without the last semicolon the info box
        ' keeps its text.
        Start = 1
        Ende = InStr(Start, Command(), ";", CompareMethod.Text)
        If Ende <> 0 Then
            Hauptmaske.T_strNumberString.Text = Mid(Command(), Start, Ende - Start)
            Hauptmaske.Text = Hauptmaske.T_strNumberString.Text
            ' Skips past the semicolon so the next search starts at the next field; with no
            ' semicolon at all, every later search also fails.
            Start = Ende + 1
        End If


        Ende = InStr(Start, Command(), ";", CompareMethod.Text)
        If Ende <> 0 Then
            Hauptmaske.T_StrFilterString.Text = Mid(Command(), Start, Ende - Start)
            Start = Ende + 1
        End If

        Ende = InStr(Start, Command(), ";", CompareMethod.Text)
        If Ende <> 0 Then
            Hauptmaske.T_InfoTelefonie.Text = Mid(Command(), Start, Ende - Start)
        End If


        ' Dials straight after parsing, using the boxes' current text for any field that was not
        ' parsed.
        MakeCall(Hauptmaske.T_strNumberString.Text, Hauptmaske.T_StrFilterString.Text)

    End Sub

    Public Sub TestMakeCall()
        MakeCall(Hauptmaske.T_strNumberString.Text, Hauptmaske.T_StrFilterString.Text)
    End Sub

    ''' <summary>
    ''' No matching line shows "TAPI Provider Not Found" and places no call; any other error is shown
    ''' by errhandler.
    ''' </summary>
    Public Sub MakeCall(strNumber, strFilter)

        On Error GoTo errhandler

        Dim tapi As Object
        Dim adr As Object
        Dim oAddress As Object
        Dim callControl As Object
        Dim line As Object

        'Initialisierung
        Dim selectedAddress
        selectedAddress = ""
        Dim callMediaMode
        callMediaMode = 1

        'Neues TAPI-Telefonobjekt instanzieren, initialisieren:
        tapi = CreateObject("TAPI.TAPI.1")
        tapi.Initialize()

        ' Auflistung der Telefonnummern auslesen: 
        adr = tapi.Addresses

        ' Adressliste durchlaufen: 
        For line = 1 To adr.count Step 1

            oAddress = adr.Item(line)

            ' InStr compares binary here, so case must match; the first matching address in list
            ' order is used.
            If InStr(oAddress.AddressName, CStr(strFilter)) > 0 Then
                selectedAddress = oAddress
                Exit For
            End If

            ' With no addresses the loop never runs; CreateCall below then fails and errhandler shows it.
            If line = adr.count Then MsgBox("TAPI Provider Not Found") : Exit Sub

        Next line

        callControl = selectedAddress.CreateCall(strNumber, callMediaMode, 4)

        ' Passing False starts dialing and returns without waiting for the call to connect.
        callControl.Connect(False)

        Exit Sub
errhandler:
        MsgBox(Err.Description)

    End Sub


End Module
