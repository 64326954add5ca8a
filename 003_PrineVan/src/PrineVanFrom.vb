' Holds the state and controls of a Windows Forms form that pairs an ML.NET context and a keyed
' set of trained models with grids and text boxes for actual values, ratios and errors. The class
' is partial, so these fields are shared with the form's other declarations. The ML fields start
' as Nothing and must be assigned before any model is created or looked up.
Imports Microsoft.ML
Imports Microsoft.ML.Data
Imports System.Data.OleDb
Imports Microsoft.ML.Transforms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PrineVanFrom
    Inherits System.Windows.Forms.Form

    ' ============================================================
    '  フィールド
    ' ============================================================
    Private mlContext As MLContext
    ''' <summary>
    ''' Keyed by String, so each key maps to at most one trained model; reading a missing key
    ''' through the indexer throws KeyNotFoundException.
    ''' </summary>
    Private trainedModels As Dictionary(Of String, ITransformer)
    Private modelFolder As String

    Private 出力フィールド名リスト As List(Of String)

    ''' <summary>
    ''' As a Const, the value is fixed at compile time and copied into every place that reads it, so
    ''' changing it needs this class rebuilt.
    ''' </summary>
    Private Const ITEM_TOLERANCE As Integer = 1

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in the partial class attach to these controls' events through
    ''' Handles clauses, and reassigning a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents AI_IC_Tb As TextBox
    Friend WithEvents AI_EC_Tb As TextBox
    Friend WithEvents AI_IA2_Tb As TextBox
    Friend WithEvents AI_IKK_Tb As TextBox
    Friend WithEvents 表示チェック2Gb As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents 抽出_出庫回数2Rb As RadioButton
    Friend WithEvents 抽出_バラ2Rb As RadioButton
    Friend WithEvents 抽出_ケース2Rb As RadioButton
    Friend WithEvents 抽出_PL2Rb As RadioButton
    Friend WithEvents 抽出_容積2Rb As RadioButton
    Friend WithEvents 抽出_重量2Rb As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents 誤差計算Gb As GroupBox
    Friend WithEvents 誤差Dgv As DataGridView
    Friend WithEvents 比_IAI_Tb As TextBox
    Friend WithEvents 比_ED_Tb As TextBox
    Friend WithEvents 比_IB_Tb As TextBox
    Friend WithEvents 比_ID_Tb As TextBox
    Friend WithEvents 比_EB_Tb As TextBox
    Friend WithEvents 比_EKK_Tb As TextBox
    Friend WithEvents 比_EA2_Tb As TextBox
    Friend WithEvents 比_EAI_Tb As TextBox
    Friend WithEvents TextBox41 As TextBox
    Friend WithEvents TextBox42 As TextBox
    Friend WithEvents 比_IC_Tb As TextBox
    Friend WithEvents 比_EC_Tb As TextBox
    Friend WithEvents 比_IA2_Tb As TextBox
    Friend WithEvents 比_IKK_Tb As TextBox
    Friend WithEvents 実計算Gb As GroupBox
    Friend WithEvents 実計算Dgv As DataGridView
    Friend WithEvents 実_IAI_Tb As TextBox
    Friend WithEvents 実_ED_Tb As TextBox
    Friend WithEvents 実_IB_Tb As TextBox
    Friend WithEvents 実_ID_Tb As TextBox
    Friend WithEvents 実_EB_Tb As TextBox
    Friend WithEvents 実_EKK_Tb As TextBox
    Friend WithEvents 実_EA2_Tb As TextBox
    Friend WithEvents 実_EAI_Tb As TextBox
    Friend WithEvents TextBox26 As TextBox
    Friend WithEvents TextBox27 As TextBox
    Friend WithEvents 実_IC_Tb As TextBox
    Friend WithEvents 実_EC_Tb As TextBox
    Friend WithEvents 実_IA2_Tb As TextBox
    Friend WithEvents 実_IKK_Tb As TextBox
    Friend WithEvents 比較開始Bt As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents EI変更Bt As Button
End Class
