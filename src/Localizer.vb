' Keeps a table of interface and log texts in two languages and uses it to translate single
' strings and the texts of a control tree in place. The table starts empty and Reset fills it, so
' any lookup made before Reset finds nothing. TryTranslate matches by key and writes the result
' into a by-reference string. Translate matches by key or by Spanish text and returns the result,
' and FormatTranslated runs Translate before String.Format. CurrentLanguage is shared by all of
' them and picks which column comes back.
Partial Module Localizer
    ''' <summary>
    ''' The default is Internal, which neither lookup has a case for, so texts come back unchanged
    ''' until English or Spanish is chosen.
    ''' </summary>
    Public CurrentLanguage As DisplayLanguage = DisplayLanguage.Internal

    ''' <summary>
    ''' The list is searched front to back, so when a key appears twice, as the score string row
    ''' does, the first entry wins.
    ''' </summary>
    Private strings As New List(Of TranslationEntry)


    ''' <summary>
    ''' Each call appends one row of internal key, Spanish text and English text. Order only matters
    ''' for duplicate keys, where the earlier row is the one used. Many rows repeat the key as their
    ''' Spanish text, so those messages read the same in both languages.
    ''' </summary>
    Private Sub populateLanguageStrings()
        addString("", "", "")


        addString("Starting Test!", "Iniciando Prueba", "")
        addString("Test Complete!", "Prueba terminada", "")
        addString("Please remove the prosthesis", "Por favor, remueva la protesis", "")
        addString("Will the prosthesis stay?", "Será que la prótesis se queda?", "")
        ' Rows with {0} or {1} placeholders are filled by FormatTranslated after translation. Each
        ' column may only use placeholder numbers that callers pass, or String.Format throws.
        addString("{0}, when you are ready select {1}", "{0}, cuando esté listo/a seleccione {1}.", "")
        addString("ran to prime the sensors", "ran to prime the sensors", "")
        addString("and select {0}.", "y seleccione {0}.", "")
        addString("Error occurred: ""{0}""", "Error occurred: ""{0}""", "")
        addString("Switching to support page", "Switching to support page", "")
        addString("Completed support page switch", "Completed support page switch", "")
        addString("Switching to classwork page", "Switching to classwork page", "")
        addString("Completed classwork page switch", "Completed classwork page switch", "")
        addString("Switching to Options page", "Switching to Options page", "")
        addString("Completed Options page switch", "Completed Options page switch", "")
        addString("Switching to patients page", "Switching to patients page", "")
        addString("Completed patients page switch", "Completed patients page switch", "")
        addString("Switching to main menu page", "Switching to main menu page", "")
        addString("Completed main menu page switch", "Completed main menu page switch", "")
        addString("Switching to new test page", "Switching to new test page", "")
        addString("Completed new test page switch", "Completed new test page switch", "")
        addString("Saving Patient Name", "Saving Patient Name", "")
        addString("Saving patient number", "Saving patient number", "")
        addString("Switching from main menu to prosthetic prescription info input page", "Switching from main menu to prosthetic prescription info input page", "")
        addString("Completed main menu to prosthetic prescription info input page switch", "Completed main menu to prosthetic prescription info input page switch", "")
        addString("Switching from prosthetic prescription info page to losing the prosthesis page", "switching from prosthetic prescription info page to losing the prosthesis page", "")
        addString("completed switch to from prosthetic prescription info page to losing the prosthesis page", "completed switch to from prosthetic prescription info page to losing the prosthesis page", "")
        addString("Setting prosthesis level", "Setting prosthesis level", "")
        addString("informed patient that they are not allowed to lose the prosthesis as it would disrupt their ability to dress and undress themselves as this is considered an independence level A test, and informed the tester to ask the patient whether or not they live alone", "informed patient that they are not allowed to lose the prosthesis as it would disrupt their ability to dress and undress themselves as this is considered an independence level A test, and informed the tester to ask the patient whether or not they live alone", "")
        addString("completed setting prosthesis level", "completed setting prosthesis level", "")
        addString("Switching from prosthetic prescription info input page to independence level test selection page", "Switching from prosthetic prescription info input page to independence level test selection page", "")
        addString("Completed prosthetic prescription info input page to independence level test selection page", "Completed prosthetic prescription info input page to independence level test selection page", "")
        addString("Switching from main menu to independence level selection page", "Switching from main menu to independence level selection page", "")
        addString("Completed main menu to independence level selection page", "Completed main menu to independence level selection page", "")
        addString("Setting independence level to 1", "Setting independence level to 1", "")
        addString("Setting independence level to 2", "Setting independence level to 2", "")
        addString("Setting independence level to 3", "Setting independence level to 3", "")
        addString("Setting independence level to 4", "Setting independence level to 4", "")
        addString("Switching from independence level selection page to new test page", "Switching from independence level selection page to new test page", "")
        addString("Completed independence level selection page to new test page", "Completed independence level selection page to new test page", "")
        addString("Completed switch from prosthetic prescription information input page to independence level selection page", "Completed switch from prosthetic prescription information input page to independence level selection page", "")
        addString("Switching from support page to new test page", "Switching from support page to new test page", "")
        addString("Completed support page to new test page switch", "Completed support page to new test page switch", "")
        addString("Switching from new test page to independence level selection page", "Switching from new test page to independence level selection page", "")
        addString("Completed new test page to independence level selection page switch", "Completed new test page to independence level selection page switch", "")
        addString("Switching to main menu page from new test page", "Switching to main menu page from new test page", "")
        addString("Completed switch to main menu page from new test page", "Completed switch to main menu page from new test page", "")
        addString("Switching to main menu page from options page", "Switching to main menu page from options page", "")
        addString("Completed switch to main menu page from options page", "Completed switch to main menu page from options page", "")
        addString("Beginning data acquisition for Level 1 Independence Test Component", "Beginning data acquisition for Level 1 Independence Test Component", "")
        addString("sending unlock command to arduino board with id of {0}, located in port {1}", "sending unlock command to arduino board with id of {0}, located in port {1}", "")
        addString("beginning record timing for task that was performed at {0}", "beginning record timing for task that was performed at {0}", "")
        addString("Switching from display screenshot to Independence Test Complete due to Acquisition", "Switching from display screenshot to Independence Test Complete due to Acquisition", "")
        addString("Completed display screenshot to Independence Test Complete page switch due to Acquisition", "Completed display screenshot to Independence Test Complete page switch due to Acquisition", "")
        addString("Switching from display screenshot page to Independence Test Complete page due to user instigated page switch", "Switching from display screenshot page to Independence Test Complete page due to user instigated page switch", "")
        addString("Completed display screenshot page to Independence Test Complete page switch due to user instigated page switch", "Completed display screenshot page to Independence Test Complete page switch due to user instigated page switch", "")
        addString("Switching from remove prosthesis page to Independence Test Complete page", "Switching from remove prosthesis page to Independence Test Complete page", "")
        addString("completed remove prosthesis page to Independence Test Complete page switch", "completed remove prosthesis page to Independence Test Complete page switch", "")
        addString("switching to independence level selection page", "switching to independence level selection page", "")
        addString("completed switch to independence level selection page", "completed switch to independence level selection page", "")
        addString("Beginning data acquisition for Level {0} independence Test Components", "Beginning data acquisition for Level {0} independence Test Components", "")
        addString("selecting baseline auto attribution comparison method", "selecting baseline auto attribution comparison method", "")
        addString("Resetting arduino primed state", "Resetting arduino primed state", "")
        addString("Populating score string", "Populating score string", "")
        addString("Switching from display screenshot to Independence Test Complete due to user requested item ", "Switching from display screenshot to Independence Test Complete due to user requested item ", "")
        addString("Completed display screenshot to independence test complete page switch due to user requested item", "Completed display screenshot to independence test complete page switch due to user requested item", "")
        addString("did not forcibly close support window as it could not be found", "did not forcibly close support window as it could not be found", "")
        addString("forcibly closed support window", "forcibly closed support window", "")
        addString("Configuring test parameters", "Configuring test parameters", "")
        addString("", "", "")
        addString("", "", "")
        addString("", "", "")
        addString("", "", "")
        addString("", "", "")
        addString("", "", "")
        addString("", "", "")
        addString("", "", "")
        addString("", "", "")
        addString("", "", "")
        addString("", "", "")
        addString("", "", "")
        addString("{0} ran for {1} seconds", "{0} ran for {1} seconds", "")
        addString("Non interrupt timer tick right time", "Non interrupt timer tick right time", "")
        addString("Non interrupt timer tick wrong time", "Non interrupt timer tick wrong time", "")
        addString("Breaking for loop due to dispose request", "Breaking for loop due to dispose request", "")
        addString("low sensor time on is: {0}", "low sensor time on is: {0}", "")
        addString("high sensor time on is: {0}", "high sensor time on is: {0}", "")
        addString("  ""{0}"" fired after ""{1}""", "  ""{0}"" fired after ""{1}""", "")
        addString("{0} did not fire", "{0} did not fire", "")
        addString("beginning carriage balanced search at time {0}", "beginning carriage balanced search at time {0}", "")
        addString("Calculating auto sensor test time windows", "Calculating auto sensor test time windows", "")
        addString("Calculating auto sensor arduino attributions", "Calculating auto sensor arduino attributions", "")
        addString("Populating score string", "Populating score string", "")


    End Sub


    ''' <summary>
    ''' Builds one TranslationEntry. Key is what callers look up, Spanish goes to SecondaryText and
    ''' English goes to PrimaryText. For example, ("Test Complete!", "Prueba terminada", "") gives
    ''' PrimaryText "Test Complete!".
    ''' </summary>
    Private Sub addString(ByVal internalEnglishString As String, ByVal spanish As String, ByVal english As String)


        Dim s As New TranslationEntry
        s.Key = internalEnglishString
        s.SecondaryText = spanish
        ' The English column is left empty where the key is the English text itself.
        s.PrimaryText = If(english = String.Empty, internalEnglishString, english)

        strings.Add(s)
    End Sub



    ''' <summary>
    ''' Walks Target.Controls through late binding, so Target can be any object with a Controls
    ''' collection whose items expose Name and Text; a member a child lacks fails at run time. An
    ''' exception that escapes the inner Try blocks ends the whole walk and is shown in a message
    ''' box, so controls after the failing one stay untranslated.
    ''' </summary>
    Public Sub TranslateControls(ByVal Target As Object, ByVal recursive As Boolean)
        Try
            If Not IsNothing(Target) Then

                'go through all of the texts of the various objects & translate them
                For Each child As Object In Target.Controls
                    ' Only children with children of their own take this branch, and only when
                    ' recursive is set. Such a container has its own text handled only if it is an
                    ' OptionButton or ControlHost. Childless controls, and every control when
                    ' recursive is False, fall to the ElseIf.
                    If recursive AndAlso child.Controls.Count > 0 Then
                        TranslateControls(child, True)

                        If TypeOf child Is OptionButton Then
                            ' Each property has its own Try so that a failure on one still lets
                            ' the others be tried.
                            Try
                                TryTranslate(child.Name, child.Text)
                            Catch ex As Exception
                            End Try

                            Try
                                Dim button As OptionButton = CType(child, OptionButton)
                                Dim description As String = button.GetDescription()
                                ' The description key is the control name plus a suffix from
                                ' StringTable, which keeps it apart from the name key used for the
                                ' text. The value is read into a local, translated there and
                                ' written back with SetDescription.
                                TryTranslate(child.Name & StringTable.GetString(534130294), description)
                                button.SetDescription(description)
                            Catch ex As Exception
                            End Try
                        End If

                        If TypeOf child Is ControlHost Then
                            Try
                                ' The title is read and written through late-bound CallByName,
                                ' using a property name taken from StringTable. It goes through a
                                ' local so the translated value can be set back on the control.
                                Dim title As String = CStr(CallByName(child, StringTable.GetString(534130272), CallType.Get))
                                TryTranslate(child.Name, title)
                                CallByName(child, StringTable.GetString(534130272), CallType.Set, title)
                            Catch ex As Exception
                            End Try

                            Try
                                ' Each button text is keyed as the host's name plus a per-button
                                ' suffix, so every button of a host can have its own table row.
                                TryTranslate(child.Name & StringTable.GetString(534143378), CType(child, ControlHost).BackButtonToolTipText)
                            Catch ex As Exception
                            End Try

                            Try
                                TryTranslate(child.Name & StringTable.GetString(534130312), CType(child, ControlHost).NextButtonText)
                            Catch ex As Exception
                            End Try

                            Try
                                TryTranslate(child.Name & StringTable.GetString(534136296), CType(child, ControlHost).CancelButtonText)
                            Catch ex As Exception
                            End Try

                            Try
                                TryTranslate(child.Name & StringTable.GetString(534130369), CType(child, ControlHost).FinishButtonText)
                            Catch ex As Exception
                            End Try

                            ' Each page is looked up by its own Name. A page that fails does not
                            ' stop the remaining pages from being tried.
                            For Each page As CommitLabel In CType(child, ControlHost).Pages
                                Try
                                    TryTranslate(page.Name, page.Text)
                                Catch ex As Exception
                                End Try
                            Next
                        End If

                    ElseIf child.Name <> "" Then

                        ' Only these four types are translated in this branch, and other named
                        ' controls keep their text. Unnamed controls never reach this test because
                        ' of the ElseIf condition.
                        If TypeOf child Is Label Or _
                            TypeOf child Is Button Or _
                            TypeOf child Is RadioButton Or _
                            TypeOf child Is CheckBox Then


                            TryTranslate(child.Name, child.Text)

                        End If

                    End If

                Next

            End If
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Scans the table in order and stops at the first entry whose Key equals key, returning True.
    ''' The text is overwritten only when CurrentLanguage is English or Spanish; for Internal, Eng
    ''' or Ger a found key still returns True but leaves text as it was. A missing key returns False
    ''' and also leaves text alone. For example, key "Test Complete!" with Spanish selected sets
    ''' text to "Prueba terminada".
    ''' </summary>
    Public Function TryTranslate(ByVal key As String, ByRef text As String) As Boolean
        Try
            For Each s As TranslationEntry In strings
                If s.Key = key Then

                    Select Case CurrentLanguage
                        Case DisplayLanguage.English
                            text = s.PrimaryText
                        Case DisplayLanguage.Spanish
                            text = s.SecondaryText
                    End Select

                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            Return True
        End Try

    End Function

    ''' <summary>
    ''' Unlike TryTranslate, this compares the input with both the key and the Spanish column, so
    ''' Spanish text already on screen can be mapped back. With English selected, Translate("Prueba
    ''' terminada") returns "Test Complete!". For Internal, Eng or Ger no case returns, so the scan
    ''' moves on and the input comes back unchanged, the same as when nothing matches.
    ''' </summary>
    Public Function Translate(ByVal text As String) As String


        For Each s As TranslationEntry In strings
            If _
                s.SecondaryText = text OrElse _
                s.Key = text Then

                Select Case CurrentLanguage
                    Case DisplayLanguage.English
                        Return s.PrimaryText
                    Case DisplayLanguage.Spanish
                        Return s.SecondaryText
                End Select

            End If
        Next

        Return (text)

    End Function

    ''' <summary>
    ''' Translates the template first and fills its placeholders after, so the arguments themselves
    ''' are never translated. With no args, one empty string is supplied, which leaves {0} blank and
    ''' makes a template using {1} or higher throw FormatException. For example, "{0} did not fire"
    ''' with {"Sensor A"} gives "Sensor A did not fire" in either language. One StringTable string
    ''' in the result is then replaced by another.
    ''' </summary>
    Public Function FormatTranslated(ByVal text As String, Optional ByVal args As String() = Nothing) As String
        If args Is Nothing Then
            args = New String() {""}
        End If

        Return String.Format(Translate(text), args).Replace(StringTable.GetString(534130407), StringTable.GetString(534146657))
    End Function

    ' Eng and Ger are the languages the settings and the language page choose; English and Spanish
    ' are the ones the translation table holds.
    Public Enum DisplayLanguage
        Internal
        English
        Spanish
        ''' <summary>
        ''' Neither lookup has a case for Eng or Ger, so while either is selected, texts stay as
        ''' they are.
        ''' </summary>
        Eng
        Ger
    End Enum

    ''' <summary>
    ''' PrimaryText holds the English column and SecondaryText the Spanish one, as addString fills
    ''' them. TryTranslate and Translate choose between them by CurrentLanguage.
    ''' </summary>
    Private Structure TranslationEntry
        Dim Key As String
        Dim PrimaryText As String
        Dim SecondaryText As String
    End Structure
    ''' <summary>
    ''' Clears before refilling, so calling Reset again does not add a second copy of every row. It
    ''' is also what first fills the table, which starts out empty.
    ''' </summary>
    Public Sub Reset()
        strings.Clear()
        populateLanguageStrings()
    End Sub
End Module
