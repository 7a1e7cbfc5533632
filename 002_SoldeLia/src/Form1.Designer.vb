Partial Class Form1
    Inherits AirDroid_Form.AirForm

End Class
