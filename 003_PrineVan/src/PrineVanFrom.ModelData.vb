' Defines the row shapes nested in the form for ML.NET: a fifteen-column training record loaded by
' column position, a two-field input, and a holder for the predicted Score.
Option Explicit On
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.ML
Imports Microsoft.ML.Data
Imports Microsoft.ML.Trainers
Partial Public Class PrineVanFrom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LoadColumn indexes bind fields to source columns by position, so reordering the file's
    ''' columns or these indexes changes which value each field receives.
    ''' </summary>
    Public Class ModelData
        <LoadColumn(0)> Public モデル連番 As Single

        <LoadColumn(1)> Public 出荷先数 As Single

        <LoadColumn(2)> Public アイテム数 As Single

        <LoadColumn(3)> Public バラ数量 As Single

        <LoadColumn(4)> Public 行数 As Single

        <LoadColumn(5)> Public ErrorValue1 As Single

        <LoadColumn(6)> Public ErrorValue2 As Single

        <LoadColumn(7)> Public ErrorValue3 As Single

        <LoadColumn(8)> Public ErrorValue4 As Single

        <LoadColumn(9)> Public ErrorValue5 As Single

        <LoadColumn(10)> Public IndexValue1 As Single

        <LoadColumn(11)> Public IndexValue2 As Single

        <LoadColumn(12)> Public IndexValue3 As Single

        <LoadColumn(13)> Public IndexValue4 As Single

        <LoadColumn(14)> Public IndexValue5 As Single
    End Class

    Public Class InputData
        Public 出荷先数 As Single
        Public アイテム数 As Single
    End Class

    Public Class SinglePrediction
        ''' <summary>
        ''' ColumnName maps the model's output column named Score onto this field.
        ''' </summary>
        <ColumnName("Score")> Public Score As Single
    End Class

End Class
