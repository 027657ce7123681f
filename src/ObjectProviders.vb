Friend Module ObjectProviders
    Friend ReadOnly Property MesrEditForm As FormAdd
        Get
            Return My.Forms.FormAdd
        End Get
    End Property

    Friend Function GetFormsInstance() As My.MyProject.MyForms
        Return My.Forms
    End Function
End Module
