! GPL variables
