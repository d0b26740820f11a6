Partial Public Class VGPTZLoginProgress

End Class
