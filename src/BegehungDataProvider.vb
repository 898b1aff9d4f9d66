Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure
Imports TORTERIO.XMLStructure.XMLDocument

Namespace Global.Begehung.Core

    ''' <summary>
    ''' Hands the tables of the data source it is bound to on to the plug-ins.
    ''' </summary>
    Public Class BegehungDataProvider
        Public Shared Property Instance As BegehungDataProvider

        Private m_DataSource As TORTERIODataSource
        Private m_PlugInManager As PlugInManager

        Public Sub New(dataSource As TORTERIODataSource, plugInManager As PlugInManager)
            m_DataSource = dataSource
            m_PlugInManager = plugInManager
        End Sub

        ''' <summary>
        ''' Publishes every table of the data source for the document that has just become
        ''' active, with the table's name as key.
        ''' </summary>
        Public Sub PublishAll(doc As XMLDoc)
            For Each table As DataTable In m_DataSource.Tables
                m_PlugInManager.PublishInformation(Nothing, "BegehungDataService", table.TableName, table)
            Next
        End Sub
    End Class
End Namespace
