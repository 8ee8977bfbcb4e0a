Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports Torrelio.QuestTool.Assessment.Languages
Imports System

Namespace Charting

''' <summary>
''' Definition of a chart legend. 
''' </summary>
''' <remarks></remarks>
 <CLSCompliant(true)> _
    Public Class ChartLegend


#Region "Properties"

        ''' <summary>
        ''' Not checked for uniqueness or emptiness here. The standard ids are the values in
        ''' ChartingConst.
        ''' </summary>
        Private pChartLegendId As String
        ''' <summary>
        ''' (required) a char identifier 
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks>must be unique within an assessment file 
        ''' Values might be  'StandardSliderLegend' and StandardAttributeLegend</remarks>
        Public Property ChartLegendId As String
            Get
                Return pChartLegendId
            End Get
            Set(value As String)
                pChartLegendId = value
            End Set
        End Property

        ''' <summary>
        ''' Starts as Nothing. XmlElement writes each item as a ChartLegendItem element directly
        ''' under the legend, with no wrapping list element.
        ''' </summary>
        Private pChartLegendItems As List(Of ChartLegendItem)
        ''' <summary>
        ''' A list of chart legend items
        ''' </summary>
        ''' <value>List of ChartLegendItem</value>
        ''' <returns>List of ChartLegendItem</returns>
        ''' <remarks></remarks>
        <xmlElement(ElementName:="ChartLegendItem")> _
        Public Property ChartLegendItems As List(Of ChartLegendItem)
            Get
                Return pChartLegendItems
            End Get
            Set(value As List(Of ChartLegendItem))
                pChartLegendItems = value
            End Set
        End Property


#End Region

    End Class
End Namespace
