");
                                                                                                                                                                                                                                
           var destinationListBox = $find("");

           if (sourceListBox.get_selectedItem() == null || destinationListBox.get_selectedItem() == null) {
               alert("Please select both a Source and a Destination Security Group before cloning permissions.");
               return false;
           }

           if (confirm("Are you sure you want to clone the permissions of the Security Group '" + sourceListBox.get_selectedItem().get_text() +
               "' to the Security Group '" + destinationListBox.get_selectedItem().get_text() + "'?")) {
               document.getElementById("loadingImage1").style.display = "";
               return true;
           }
           return false;
       }

       function processComplete() {
           document.getElementById("loadingImage1").style.display = "none";
           document.getElementById("StatusLabel").innerHTML = "Status: The Security Group's permissions have been cloned.";
       }
                                                                                                                                                                                         
   </script>
