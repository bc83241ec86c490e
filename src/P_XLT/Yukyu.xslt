<?xml version="1.0" encoding="utf-8"?>
<!--
  Yukyu.xslt, for FormOther_YukyuFuyo (有給消化状況, Yukyu.xml).
  CSV template: the DataSet XML that the callers write turned into CSV lines, one per row, by
  Csv.xsl beside it.
-->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:include href="Csv.xsl"/>
</xsl:stylesheet>
