Namespace MyDateTimePickerControl

    Public Enum MyDateTimePickerFormat
        [Long] = 1
        [Short] = 2
    End Enum

    ''' <summary>
    ''' The program's date control: a date picker whose Format takes the long or short date form.
    ''' </summary>
    Public Class MyDateTimePicker
        Inherits System.Windows.Forms.DateTimePicker

        Public Shadows Property Format() As MyDateTimePickerFormat
            Get
                If MyBase.Format = DateTimePickerFormat.Short Then Return MyDateTimePickerFormat.Short
                Return MyDateTimePickerFormat.Long
            End Get
            Set(ByVal value As MyDateTimePickerFormat)
                If value = MyDateTimePickerFormat.Short Then
                    MyBase.Format = DateTimePickerFormat.Short
                Else
                    MyBase.Format = DateTimePickerFormat.Long
                End If
            End Set
        End Property
    End Class

End Namespace
