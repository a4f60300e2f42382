Namespace Cylaza.Sysatro.CAS.Domain
    Public Class PharmacyStoreBLL

        ''' <summary>
        ''' The re-order level rows of a store counter, read from App_Data/StoreItems.xml: the
        ''' items whose stock is at or below their minimum level when minLevel is asked for, and
        ''' those at or above their maximum level when maxLevel is.
        ''' </summary>
        Public Function GetReorderLevels(ByVal storeCounter As Integer, ByVal minLevel As Boolean, ByVal maxLevel As Boolean) As List(Of XElement)
            Dim items = XDocument.Load(HttpContext.Current.Server.MapPath("~/App_Data/StoreItems.xml")).Root.Elements("Item")
            Return (From item In items
                    Where CInt(item.@StoreCounter) = storeCounter AndAlso
                          ((minLevel AndAlso CInt(item.@Stock) <= CInt(item.@MinLevel)) OrElse
                           (maxLevel AndAlso CInt(item.@Stock) >= CInt(item.@MaxLevel)))).ToList()
        End Function

    End Class
End Namespace
