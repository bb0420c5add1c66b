' Declares an empty class that adds no members or behavior.
Imports C1.Win.C1Win7Pack

Public Class Form2

End Class
