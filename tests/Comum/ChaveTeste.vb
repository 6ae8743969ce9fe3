' Chave RSA gerada só para os testes (conta de serviço falsa que fala com o servidor local).
Friend Module ChaveTeste

    Friend ReadOnly ChavePrivada As String =
        "-----BEGIN PRIVATE KEY-----" & vbLf &
        "MIIEvAIBADANBgkqhkiG9w0BAQEFAASCBKYwggSiAgEAAoIBAQChcvbIc5GkHCBy" & vbLf &
        "ZNAzKEwUihE6FYgBdYX3Owmdd/NILMJPRKVaFJ/RqgOe7wRImh/bE9KtC7a7d0Rc" & vbLf &
        "8mrRQzJ8Epw0yRgWCvPb1gFFvpvchBaZGU1TJ97/nih2a+16w2STkmOv+iSpa267" & vbLf &
        "5RWv3DBmXFiUdzOuAePgWya/dBeYxAvqXwnenYy97opf3zPr4gDvijSnR9Y9SPC4" & vbLf &
        "ygOWyHpxZRfbWDEdJ3S7NvoQlpWOcZ5WfJs/8mM65ZIqONn/thP9gXU5+IgXwpWd" & vbLf &
        "xXzdEG7tQBdcytDXtrZic+Q2IxK39DZN+DKrWELJFSo6wd4koXXcF0G+siWPNPFd" & vbLf &
        "PNbcCXcXAgMBAAECggEACviaf42m8H1+0Pc71LYg0WZ+fDF5YAwB8gZ/hUVg8V8l" & vbLf &
        "Ryi1idUL9T316Ad7BYn/ry3+K4c3wC5/JUfN7XGBDUBggA/IRLsyzhYRWRF2WvpY" & vbLf &
        "5Md84zE67KjtO/rilOyROZwBjTRU6HRl/nu3SQ+P9GzDEje1edYkC5t2Gx2C+vz/" & vbLf &
        "46GKZsV0FxXH4gN6n3QVse+RLXHIVInbxmasb8jYEFGvQLk72kjlS1GC/n+tYTnV" & vbLf &
        "RN7anFtVcSt/5qhhnFveVU4SM4K1pBvOd/8Y0CPGnVATrgeHeR9URo1V9GUlNwPn" & vbLf &
        "cx1oTT8S7S3wQIr4XRrx6MMDSUllGolaQlrIW652QQKBgQDRjEMbyZptIwNTMqX5" & vbLf &
        "2G0d/TXL2AiZJYhRJnnBsAoouWN3CTdDDgS4n7a3wPbyvhlTGjoVfMA0L63hc0sF" & vbLf &
        "Ln5fG/BQ5yiZM5/liiurivFPlFYHICou/sXpGi4ssdL+5i4+CLJ+1VY1WVDoLuMN" & vbLf &
        "Jzm64/d3mRDdlrlm4/ZNXXiQQQKBgQDFPR4y3wPvqYbhifroVtfkaUaFUgXa3WV+" & vbLf &
        "tITOXPg2k9XZ0gOyC8I3bLTskyCbFoTt/IhzlfXPP5Z5uSA6dkCMQm5dSMlfFFaB" & vbLf &
        "ESAUcnq08QDFA628+Hs5/UAyt9cn5oSOai87QbzyuKJKH7Bu3Ly3y7kfWR/OqC53" & vbLf &
        "1l3c53QxVwKBgGHcDSMW/YVmSpE6IAUUK7FLpSnzU+ChhI3RWB86JSRrn6Xhqeso" & vbLf &
        "ys+l1uDtvuYSHSWQI/wQ7HnyolOdUjWzRtUH6Sz/JxiU4WGDK23LT3KIpbxiKxET" & vbLf &
        "bj20OkgpK45a1NGnoiRVYRM9COnFq8diwDUlbVZvJ080qpUAdPAgbMOBAoGAItkQ" & vbLf &
        "i9ZhQKfIH/Mb9I7baAy9m/KI/ElflEpaqIc+h44JG4oCgyOWteor8Rxxh1UsOUwD" & vbLf &
        "48AcBPjsIid2LT4VW3KlQzAH/BeAzR70dwhe67ck9qoWuSuBwhYfkJZwmikdRHg4" & vbLf &
        "ThToSE4cxlHg/0VaxnJlC8fYWc/XHe8u+EegfNMCgYAkur0nLGUM7+0NMlb7lbDl" & vbLf &
        "BwNynh98xfbUlQZow+xxCb+phVU6UrSkwihlOULm5rlfg4BWSaYNQk07IEPbFWJE" & vbLf &
        "MUpHI4tAJOQWHqD2lte47IuDxyxOqOQyhMFrx1662dYb63YJGyPJz9sPyNSlfhWM" & vbLf &
        "776MXDxco2HUw62cwhK0Hg==" & vbLf &
        "-----END PRIVATE KEY-----" & vbLf

    ''' <summary>
    ''' JSON de conta de serviço cujo token_uri aponta para o servidor local.
    ''' </summary>
    Friend Function ContaServico(ByVal enderecoToken As String) As String
        Return "{""type"":""service_account"",""project_id"":""teste-local"",""private_key_id"":""1""," &
               """private_key"":" & Newtonsoft.Json.JsonConvert.ToString(ChavePrivada) & "," &
               """client_email"":""teste@teste-local.iam.gserviceaccount.com"",""client_id"":""1""," &
               """token_uri"":""" & enderecoToken & """}"
    End Function

End Module
