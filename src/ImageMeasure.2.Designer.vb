Partial Class ImageMeasure
    Inherits System.Windows.Forms.Form

End Class
