' Stand-in for the proxy library's ProxyType enum (namespace Starksoft.Net.Proxy), which no
' registry serves. Only the two values the programs choose between.
Namespace Starksoft.Net.Proxy
    Public Enum ProxyType
        Http
        Socks5
    End Enum
End Namespace
