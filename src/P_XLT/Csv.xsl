<?xml version="1.0" encoding="utf-8"?>
<!--
  Csv.xsl, included by every CSV template of P_XLT.
  CSV template: turns the DataSet XML that the callers write (DataSet.WriteXml: the root holds one
  element per row, named after its table, with one child per non-null column) into CSV lines, one per
  row in document order. Columns come in the table's order, which the rows show (each holds its
  non-null columns in that order): a column follows every column that stands before it in a row; a
  missing (null) column gives an empty field. The callers put their title and heading lines in the
  data as rows. A field holding a comma, a double quote or a line break is quoted.
-->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="text"/>
  <xsl:key name="col" match="/*/*/*" use="concat(name(..), ' ', name())"/>
  <xsl:variable name="cols" select="/*/*/*[generate-id() = generate-id(key('col', concat(name(..), ' ', name()))[1])]"/>
  <!-- Each pair of neighbouring columns in a row, once. -->
  <xsl:key name="edge" match="/*/*/*" use="concat(name(..), ' ', name(preceding-sibling::*[1]), ' ', name())"/>
  <xsl:variable name="edges" select="/*/*/*[preceding-sibling::*][generate-id() = generate-id(key('edge', concat(name(..), ' ', name(preceding-sibling::*[1]), ' ', name()))[1])]"/>
  <xsl:variable name="order">
    <xsl:call-template name="order"><xsl:with-param name="left" select="$cols"/></xsl:call-template>
  </xsl:variable>

  <xsl:template match="/">
    <xsl:for-each select="/*/*">
      <xsl:variable name="row" select="."/>
      <xsl:for-each select="$cols[name(..) = name(current())]">
        <xsl:sort data-type="number" select="string-length(substring-before($order, concat('&#9;', name(..), ' ', name(), '&#9;')))"/>
        <xsl:if test="position() &gt; 1">,</xsl:if>
        <xsl:call-template name="field">
          <xsl:with-param name="v" select="string($row/*[name() = name(current())])"/>
        </xsl:call-template>
      </xsl:for-each>
      <xsl:text>&#13;&#10;</xsl:text>
    </xsl:for-each>
  </xsl:template>

  <!-- The columns as "table column" entries between tabs, each once every column that stands just
       before it in a row is written (the first one left if none is). -->
  <xsl:template name="order">
    <xsl:param name="left"/>
    <xsl:param name="done" select="'&#9;'"/>
    <xsl:variable name="waiting">
      <xsl:for-each select="$edges[not(contains($done, concat('&#9;', name(..), ' ', name(preceding-sibling::*[1]), '&#9;')))]">
        <xsl:value-of select="concat('&#9;', name(..), ' ', name(), '&#9;')"/>
      </xsl:for-each>
    </xsl:variable>
    <xsl:variable name="ready" select="$left[not(contains($waiting, concat('&#9;', name(..), ' ', name(), '&#9;')))]"/>
    <xsl:variable name="next" select="$ready[1] | $left[not($ready)][1]"/>
    <xsl:choose>
      <xsl:when test="$next">
        <xsl:call-template name="order">
          <xsl:with-param name="left" select="$left[generate-id() != generate-id($next)]"/>
          <xsl:with-param name="done" select="concat($done, name($next/..), ' ', name($next), '&#9;')"/>
        </xsl:call-template>
      </xsl:when>
      <xsl:otherwise><xsl:value-of select="$done"/></xsl:otherwise>
    </xsl:choose>
  </xsl:template>

  <xsl:template name="field">
    <xsl:param name="v"/>
    <xsl:choose>
      <xsl:when test="contains($v, ',') or contains($v, '&quot;') or contains($v, '&#10;') or contains($v, '&#13;')">
        <xsl:text>"</xsl:text>
        <xsl:call-template name="quotes"><xsl:with-param name="v" select="$v"/></xsl:call-template>
        <xsl:text>"</xsl:text>
      </xsl:when>
      <xsl:otherwise><xsl:value-of select="$v" disable-output-escaping="yes"/></xsl:otherwise>
    </xsl:choose>
  </xsl:template>

  <xsl:template name="quotes">
    <xsl:param name="v"/>
    <xsl:choose>
      <xsl:when test="contains($v, '&quot;')">
        <xsl:value-of select="substring-before($v, '&quot;')" disable-output-escaping="yes"/>
        <xsl:text>""</xsl:text>
        <xsl:call-template name="quotes"><xsl:with-param name="v" select="substring-after($v, '&quot;')"/></xsl:call-template>
      </xsl:when>
      <xsl:otherwise><xsl:value-of select="$v" disable-output-escaping="yes"/></xsl:otherwise>
    </xsl:choose>
  </xsl:template>
</xsl:stylesheet>
