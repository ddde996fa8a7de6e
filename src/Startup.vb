Imports Microsoft.AspNetCore.Builder
Imports Microsoft.AspNetCore.Hosting
Imports Microsoft.Extensions.DependencyInjection
Imports Microsoft.Extensions.Hosting
Imports Wisej.Core

Namespace testsplitter
Public Class Startup

    Public Sub New(configuration As Microsoft.Extensions.Configuration.IConfiguration)
        _Configuration = configuration
    End Sub

    Public ReadOnly Property Configuration As Microsoft.Extensions.Configuration.IConfiguration

    <STAThread>
    Public Shared Sub Main(ByVal args As String())
        Host.CreateDefaultBuilder(args).
        ConfigureWebHostDefaults(Sub(builder As IWebHostBuilder)
                                     ' Web root "./" is the content root, so UseFileServer serves
                                     ' files and default pages from the site folder itself.
                                     builder.UseWebRoot("./")
                                     builder.UseStartup(Of Startup)()
                                 End Sub).
        Build().
        Run()
    End Sub

    ' This method gets called by the runtime. Use this method to add services to the container.
    Public Sub ConfigureServices(ByVal services As IServiceCollection)
    End Sub

    ' This method gets called by the runtime. Use this method to configure the HTTP request pipeline.
    Public Sub Configure(ByVal app As IApplicationBuilder, ByVal env As IWebHostEnvironment)
        ' Wisej is added before the file server, so it sees each request first; swapping them
        ' would let static files answer before Wisej.
        app.UseWisej()
        app.UseFileServer()
    End Sub

End Class
End Namespace
