<?xml version="1.0" encoding="utf-8"?>
<!--
  KyuyoKaizen.xslt, for FormOther_KyuyoKaizenSikyuDaicho (給与改善支給台帳, KyuyoKaizen.xml).
  CSV template: the DataSet XML that the callers write turned into CSV lines, one per row, by
  Csv.xsl beside it.
-->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:include href="Csv.xsl"/>
</xsl:stylesheet>
