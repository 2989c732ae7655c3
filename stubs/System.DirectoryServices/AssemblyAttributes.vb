' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' Like the framework's assembly, this one is CLS-compliant, so callers marked CLSCompliant may expose its types.
<Assembly: CLSCompliant(True)>
