<%@ Page %>
<%@ Register TagPrefix="host" Namespace="WebPartsHost" Assembly="WebPartsHost" %>
<%@ Register TagPrefix="lib" Namespace="WebPartLib" Assembly="WebPartLib" %>
<html>
<body>
  <form runat="server">
    <host:WebPartZone runat="server">
      <lib:HyperLinkWebPart ID="Link" runat="server" />
    </host:WebPartZone>
    <host:PropertyGridEditorPart WebPartToEdit="Link" runat="server" />
  </form>
</body>
</html>
