// Gas bed template
BLOCKS
  B1 as gas_bed;
