Namespace My.Resources

    ''' <summary>
    ''' The project's own strings, read from Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("TalmeTo.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property str2() As String
            Get
                Return ResourceManager.GetString("str2", Culture)
            End Get
        End Property

        Friend ReadOnly Property str10() As String
            Get
                Return ResourceManager.GetString("str10", Culture)
            End Get
        End Property

        Friend ReadOnly Property str18() As String
            Get
                Return ResourceManager.GetString("str18", Culture)
            End Get
        End Property

        Friend ReadOnly Property str23() As String
            Get
                Return ResourceManager.GetString("str23", Culture)
            End Get
        End Property

        Friend ReadOnly Property str24() As String
            Get
                Return ResourceManager.GetString("str24", Culture)
            End Get
        End Property

        Friend ReadOnly Property str26() As String
            Get
                Return ResourceManager.GetString("str26", Culture)
            End Get
        End Property

        Friend ReadOnly Property str32() As String
            Get
                Return ResourceManager.GetString("str32", Culture)
            End Get
        End Property

        Friend ReadOnly Property str33() As String
            Get
                Return ResourceManager.GetString("str33", Culture)
            End Get
        End Property

        Friend ReadOnly Property str34() As String
            Get
                Return ResourceManager.GetString("str34", Culture)
            End Get
        End Property

        Friend ReadOnly Property str35() As String
            Get
                Return ResourceManager.GetString("str35", Culture)
            End Get
        End Property

        Friend ReadOnly Property str36() As String
            Get
                Return ResourceManager.GetString("str36", Culture)
            End Get
        End Property

        Friend ReadOnly Property str37() As String
            Get
                Return ResourceManager.GetString("str37", Culture)
            End Get
        End Property

        Friend ReadOnly Property str38() As String
            Get
                Return ResourceManager.GetString("str38", Culture)
            End Get
        End Property

        Friend ReadOnly Property str40() As String
            Get
                Return ResourceManager.GetString("str40", Culture)
            End Get
        End Property

        Friend ReadOnly Property str42() As String
            Get
                Return ResourceManager.GetString("str42", Culture)
            End Get
        End Property

        Friend ReadOnly Property str48() As String
            Get
                Return ResourceManager.GetString("str48", Culture)
            End Get
        End Property

        Friend ReadOnly Property str52() As String
            Get
                Return ResourceManager.GetString("str52", Culture)
            End Get
        End Property

        Friend ReadOnly Property str70() As String
            Get
                Return ResourceManager.GetString("str70", Culture)
            End Get
        End Property

        Friend ReadOnly Property str77() As String
            Get
                Return ResourceManager.GetString("str77", Culture)
            End Get
        End Property

        Friend ReadOnly Property str78() As String
            Get
                Return ResourceManager.GetString("str78", Culture)
            End Get
        End Property

        Friend ReadOnly Property str83() As String
            Get
                Return ResourceManager.GetString("str83", Culture)
            End Get
        End Property

        Friend ReadOnly Property str84() As String
            Get
                Return ResourceManager.GetString("str84", Culture)
            End Get
        End Property

        Friend ReadOnly Property SubLanguage_English() As String
            Get
                Return ResourceManager.GetString("SubLanguage_English", Culture)
            End Get
        End Property

        Friend ReadOnly Property SubLanguage_German() As String
            Get
                Return ResourceManager.GetString("SubLanguage_German", Culture)
            End Get
        End Property
    End Module
End Namespace
