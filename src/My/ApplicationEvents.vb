Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Stand-in for ApplicationBase.Deployment, which Mono's Visual Basic run-time does not have.
        ''' This program is not installed through ClickOnce, so, as for such a copy, it throws.
        ''' </summary>
        Public Shadows ReadOnly Property Deployment As Object
            Get
                Throw New InvalidOperationException("Die Anwendung wurde nicht über ClickOnce installiert.")
            End Get
        End Property

    End Class

End Namespace
