' Sets up log4net in code by sending every event both to a size-rolled text file and to an
' in-memory buffer, all on the root logger.
Imports log4net

Public Class Logger

    '=== Método de configuración o inicialización del registro ===
    Public Shared Sub Setup()
        Dim rep As Repository.Hierarchy.Hierarchy
        Dim pattern As log4net.Layout.PatternLayout
        Dim appenderFile As log4net.Appender.RollingFileAppender
        Dim appenderMemory As log4net.Appender.MemoryAppender

        ' === Instancia el repositorio de los logs
        rep = LogManager.GetRepository


        ' === Define el Layout (Formato de los datos)
        pattern = New log4net.Layout.PatternLayout
        pattern.ConversionPattern = "%date [%thread] %level %logger - %message%newline"
        ' The conversion pattern only takes effect once ActivateOptions is called after setting
        ' it.
        pattern.ActivateOptions()


        ' === Archivo
        appenderFile = New log4net.Appender.RollingFileAppender
        appenderFile.AppendToFile = True
        appenderFile.File = "LogUpdate.txt"
        appenderFile.Layout = pattern
        appenderFile.MaxSizeRollBackups = 10
        appenderFile.MaximumFileSize = "5MB"
        ' Rolling by size with a 5MB limit and 10 backups keeps at most 11 files, about 55MB in
        ' all.
        appenderFile.RollingStyle = log4net.Appender.RollingFileAppender.RollingMode.Size
        appenderFile.StaticLogFileName = False
        appenderFile.DatePattern = "[yyyy.MM.dd]"
        appenderFile.ActivateOptions()
        rep.Root.AddAppender(appenderFile)

        '=== Memoria
        appenderMemory = New log4net.Appender.MemoryAppender
        appenderMemory.ActivateOptions()
        ' Keeps events in memory so code can read them without opening the file.
        rep.Root.AddAppender(appenderMemory)
        ' Level All lets the root logger pass every event to both appenders.
        rep.Root.Level = Core.Level.All
        rep.Configured = True



    End Sub

End Class
