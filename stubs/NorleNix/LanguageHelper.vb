' Stand-in for the vendor library's LanguageHelper module: switches the program's language and
' culture, and picks a text by language.

Namespace NorleNix
    Public Module LanguageHelper
        ''' <summary>
        ''' Sets Common.Language and the UI culture from a culture name, then applies the form's own
        ''' resources in that culture to the form and its controls. A form without resources is left
        ''' as it is.
        ''' </summary>
        Public Sub SetLanguage(ByVal languageName As String, ByVal frm As Form)
            Select Case languageName
                Case "zh-CN"
                    Common.Language = Common._Language.CHN
                Case "zh-TW"
                    Common.Language = Common._Language.TW
                Case Else
                    Common.Language = Common._Language.EN
            End Select
            Dim culture As CultureInfo
            Try
                culture = New CultureInfo(languageName)
            Catch ex As ArgumentException
                culture = CultureInfo.InvariantCulture
            End Try
            Thread.CurrentThread.CurrentUICulture = culture

            Dim resources As New ComponentResourceManager(frm.GetType())
            Try
                If resources.GetResourceSet(CultureInfo.InvariantCulture, True, True) Is Nothing Then Exit Sub
            Catch ex As Resources.MissingManifestResourceException
                Exit Sub
            End Try
            resources.ApplyResources(frm, "$this", culture)
            ApplyToControls(resources, frm.Controls, culture)
        End Sub

        Private Sub ApplyToControls(ByVal resources As ComponentResourceManager, ByVal controls As Control.ControlCollection, ByVal culture As CultureInfo)
            For Each c As Control In controls
                resources.ApplyResources(c, c.Name, culture)
                ' A user control's children belong to its own resources.
                If Not TypeOf c Is System.Windows.Forms.UserControl Then ApplyToControls(resources, c.Controls, culture)
            Next
        End Sub

        ''' <summary>The entry at index in the current language's array, "" outside it.</summary>
        Public Function GetLanString(ByVal index As Integer, ByVal C() As String, ByVal TW() As String, ByVal E() As String) As String
            Dim texts() As String
            Select Case Common.Language
                Case Common._Language.CHN
                    texts = C
                Case Common._Language.TW
                    texts = TW
                Case Else
                    texts = E
            End Select
            If index < 0 OrElse index >= texts.Length Then Return ""
            Return texts(index)
        End Function
    End Module
End Namespace
