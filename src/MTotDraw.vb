''' <summary>
''' A totals drawing slot of the stocktaking window (MTotDrawNo); the window only keeps an array
''' of them, and the totals themselves are drawn by DataDrawinventory.
''' </summary>
Public Class MTotDraw
End Class
