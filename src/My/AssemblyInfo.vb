<Assembly: Global.System.Runtime.CompilerServices.InternalsVisibleTo("SmartPOS.Tests")>
