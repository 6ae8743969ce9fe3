' Cliente do serviço de NFS-e de Caxias do Sul no endereço antigo de produção: a mesma classe gerada
' de ws_nfse.rs.caxias.nfse (uma só cópia), com o endereço que My.Settings dá a produção.
Option Strict Off
Option Explicit On

Namespace ws_nfse.rs.caxias.nfseantigo

    Public Class ServicosService
        Inherits Global.QUAVOTRA.ws_nfse.rs.caxias.nfse.ServicosService
    End Class

End Namespace
