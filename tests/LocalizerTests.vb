''' <summary>
''' Checks how Localizer.TranslateControls replaces control texts by control name for each display
''' language, and how FormatTranslated fills in placeholders. Localizer holds shared state, so each
''' case resets it and sets CurrentLanguage before translating. The Spanish case sets the language
''' back to Internal when it is done.
''' </summary>
Public Class LocalizerTests

    ' A form holding a wizard with one page, an OptionButton and plain controls, all named after a
    ' key of the translation table ("Starting Test!", Spanish "Iniciando Prueba").
    Private Function TranslateForm(ByVal language As Localizer.DisplayLanguage) As Form
        Const key As String = "Starting Test!"
        Dim form As New Form
        Dim host As New ControlHost With {.Name = "wizard", .Title = "title"}
        ' Pages are added between BeginInit and EndInit, as designer code adds them.
        CType(host, System.ComponentModel.ISupportInitialize).BeginInit()
        host.Pages.Add(New CommitLabel With {.Name = key, .Text = "page"})
        CType(host, System.ComponentModel.ISupportInitialize).EndInit()
        Dim optionButton As New OptionButton With {.Name = key, .Text = "option"}
        optionButton.SetDescription("description")
        form.Controls.AddRange(New Control() {host, optionButton,
            New Label With {.Name = key, .Text = "label"}, New TextBox With {.Name = key, .Text = "box"}})
        form.Show()
        Localizer.Reset()
        Localizer.CurrentLanguage = language
        Localizer.TranslateControls(form, True)
        Return form
    End Function

    Private Function Texts(ByVal form As Form) As String
        Dim host As ControlHost = CType(form.Controls(0), ControlHost)
        ' The texts are joined in a fixed order: wizard title, first page, option text, option
        ' description, label, then text box.
        Return String.Join("|", host.Title, host.Pages(0).Text, form.Controls(1).Text,
            CType(form.Controls(1), OptionButton).GetDescription(), form.Controls(2).Text, form.Controls(3).Text)
    End Function

    <Fact>
    Public Sub FormLanguagesLeaveTheTexts()
        Using form As Form = TranslateForm(Localizer.DisplayLanguage.Ger)
            Assert.Equal("title|page|option|description|label|box", Texts(form))
        End Using
    End Sub

    <Fact>
    Public Sub SpanishTranslatesPagesOptionButtonsAndLabels()
        Using form As Form = TranslateForm(Localizer.DisplayLanguage.Spanish)
            ' Only the page, the option text and the label change. The wizard title, the option
            ' description and the text box keep their texts.
            Assert.Equal("title|Iniciando Prueba|Iniciando Prueba|description|Iniciando Prueba|box", Texts(form))
            ' English switches the Spanish texts back.
            Localizer.CurrentLanguage = Localizer.DisplayLanguage.English
            Localizer.TranslateControls(form, True)
            ' English gives back the key itself, not the text that was set first.
            Assert.Equal("title|Starting Test!|Starting Test!|description|Starting Test!|box", Texts(form))
        End Using
        ' The language is put back so that later tests see Internal.
        Localizer.CurrentLanguage = Localizer.DisplayLanguage.Internal
    End Sub

    <Fact>
    Public Sub FormatTranslatedWithAndWithoutArgs()
        Localizer.Reset()
        Localizer.CurrentLanguage = Localizer.DisplayLanguage.Eng
        ' Arguments fill {0} in order.
        Assert.Equal("S1 did not fire", Localizer.FormatTranslated("{0} did not fire", New String() {"S1"}))
        ' With no arguments, {0} becomes empty rather than staying in the text.
        Assert.Equal(" did not fire", Localizer.FormatTranslated("{0} did not fire"))
        Assert.Equal("release number is to short", Localizer.FormatTranslated("release number is to short"))
    End Sub

End Class
