-- A receipt's 序号 and its lines' 入库单号 hold the receipt's date and time as text.
CREATE TABLE 入库商品列表 (序号 TEXT, 商品名称 TEXT, 推广数量 INTEGER, 取消数量 INTEGER, 处理状态 TEXT);
CREATE TABLE 推广商品表 (商品编号 TEXT, 商品名称 TEXT, 供应商编码 TEXT, 仓库 TEXT, 库位 TEXT, 规定天数 INTEGER, 保护期 INTEGER,
  扩展属性2 TEXT, 扩展属性3 TEXT, 扩展属性4 TEXT, 扩展属性5 TEXT, 扩展属性6 TEXT, 扩展属性7 TEXT, 扩展属性8 TEXT, 扩展属性9 TEXT,
  分类1 TEXT, 分类2 TEXT, 分类3 TEXT, 分类4 TEXT, 进仓验货要求 TEXT, 出仓验货要求 TEXT, 包装员注意事项 TEXT, 运费 DOUBLE, 赠品 TEXT, 装箱清单 TEXT,
  颜色分类1 TEXT, 颜色分类2 TEXT, 颜色分类3 TEXT, 尺寸分类1 TEXT, 尺寸分类2 TEXT, 尺寸分类3 TEXT, 包装材料 TEXT, 商品标签 TEXT, 包装要求 TEXT,
  温馨提示 TEXT, 单品毛重 DOUBLE, 单品净重 DOUBLE, 单品长 DOUBLE, 单品宽 DOUBLE, 单品高 DOUBLE);
CREATE TABLE 入库商品明细 (入库单号 TEXT, 入库数量 INTEGER, 库存商品编号 TEXT, 库存类型 INTEGER, 计量单位 TEXT, 型式编码 TEXT, 商品条码 TEXT, 规格 TEXT,
  花号 TEXT, 颜色 TEXT, 尺寸 TEXT, 关键词 TEXT, 标题 TEXT, 网址 TEXT, 预警库存 TEXT, 扩展属性1 TEXT,
  商品名称 TEXT, 供应商编码 TEXT, 仓库 TEXT, 库位 TEXT, 规定天数 INTEGER, 保护期 INTEGER,
  扩展属性2 TEXT, 扩展属性3 TEXT, 扩展属性4 TEXT, 扩展属性5 TEXT, 扩展属性6 TEXT, 扩展属性7 TEXT, 扩展属性8 TEXT, 扩展属性9 TEXT,
  分类1 TEXT, 分类2 TEXT, 分类3 TEXT, 分类4 TEXT, 进仓验货要求 TEXT, 出仓验货要求 TEXT, 包装员注意事项 TEXT, 运费 DOUBLE, 赠品 TEXT, 装箱清单 TEXT,
  颜色分类1 TEXT, 颜色分类2 TEXT, 颜色分类3 TEXT, 尺寸分类1 TEXT, 尺寸分类2 TEXT, 尺寸分类3 TEXT, 包装材料 TEXT, 商品标签 TEXT, 包装要求 TEXT,
  温馨提示 TEXT, 单品毛重 DOUBLE, 单品净重 DOUBLE, 单品长 DOUBLE, 单品宽 DOUBLE, 单品高 DOUBLE);
